/* Stand-in for advapi32's GetUserNameA, which Import's Declare Function GetUserName calls. As the
   Windows call does, it puts the current user's login name and a NUL in the buffer and sets *size
   to the characters written with the NUL; a buffer too small gets the size it needs and 0. */
#include <pwd.h>
#include <string.h>
#include <unistd.h>

int GetUserNameA(char *buffer, unsigned int *size)
{
    struct passwd *user = getpwuid(geteuid());
    const char *name = user ? user->pw_name : "";
    unsigned int needed = strlen(name) + 1;

    if (*size < needed) {
        *size = needed;
        return 0;
    }
    memcpy(buffer, name, needed);
    *size = needed;
    return 1;
}
