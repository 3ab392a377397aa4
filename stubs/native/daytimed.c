/* Stand-in for a NIST daytime server (RFC 867): serves this machine's own current UTC time in
   NIST's format, "JJJJJ YY-MM-DD HH:MM:SS TT L H msADV UTC(NIST) OTM", on 127.0.0.1, TCP port 13. */
#include <arpa/inet.h>
#include <stdio.h>
#include <sys/socket.h>
#include <time.h>
#include <unistd.h>

int main(void)
{
    struct sockaddr_in address = { .sin_family = AF_INET, .sin_port = htons(13) };
    int one = 1, server = socket(AF_INET, SOCK_STREAM, 0);

    address.sin_addr.s_addr = inet_addr("127.0.0.1");
    setsockopt(server, SOL_SOCKET, SO_REUSEADDR, &one, sizeof one);
    if (bind(server, (struct sockaddr *)&address, sizeof address) < 0 || listen(server, 16) < 0) {
        perror("daytimed: 127.0.0.1:13");
        return 1;
    }
    for (;;) {
        int client = accept(server, NULL, NULL);
        time_t now = time(NULL);
        struct tm utc;
        char line[80];
        int length;

        if (client < 0)
            continue;
        gmtime_r(&now, &utc);
        /* The Modified Julian Date of 1 Jan 1970 is 40587. */
        length = snprintf(line, sizeof line, "\n%05ld %02d-%02d-%02d %02d:%02d:%02d 00 0 0   0.0 UTC(NIST) * \n",
                          (long)(now / 86400 + 40587), utc.tm_year % 100, utc.tm_mon + 1, utc.tm_mday,
                          utc.tm_hour, utc.tm_min, utc.tm_sec);
        write(client, line, length);
        close(client);
    }
}
