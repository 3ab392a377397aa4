/* Stand-in for kernel32's SetSystemTime. The computer's clock is a device: this records the time
   it was asked to set and answers success; it never changes this machine's clock. */
typedef struct {
    unsigned short wYear, wMonth, wDayOfWeek, wDay, wHour, wMinute, wSecond, wMilliseconds;
} SYSTEMTIME;

static SYSTEMTIME last_set;
static int calls;

int SetSystemTime(const SYSTEMTIME *time)
{
    last_set = *time;
    calls++;
    return 1;
}

/* Not in kernel32: hands back the time last recorded and how many times SetSystemTime was called. */
int StubLastSetSystemTime(SYSTEMTIME *time)
{
    *time = last_set;
    return calls;
}
