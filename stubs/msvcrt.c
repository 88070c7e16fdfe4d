/* Stand-in for msvcrt's console functions _getch and _kbhit, which Windows alone has.
   The programs' config files map msvcrt and msvcrt.dll here (<dllmap>). */
#include <poll.h>
#include <termios.h>
#include <unistd.h>

/* Where standard input is a terminal, it is read a key at a time, without echo. */
static int raw(struct termios *old)
{
    struct termios t;
    if (!isatty(0) || tcgetattr(0, old) != 0)
        return 0;
    t = *old;
    t.c_lflag &= ~(ICANON | ECHO);
    t.c_cc[VMIN] = 1;
    t.c_cc[VTIME] = 0;
    tcsetattr(0, TCSANOW, &t);
    return 1;
}

/* One byte from standard input, without Enter; -1 at its end. */
int _getch(void)
{
    struct termios old;
    unsigned char c;
    int tty = raw(&old);
    ssize_t n = read(0, &c, 1);
    if (tty)
        tcsetattr(0, TCSANOW, &old);
    return n == 1 ? c : -1;
}

/* Nonzero when a byte is waiting on standard input; it is left there. */
int _kbhit(void)
{
    struct termios old;
    struct pollfd p = { 0, POLLIN, 0 };
    int tty = raw(&old);
    int ready = poll(&p, 1, 0) > 0;
    if (tty)
        tcsetattr(0, TCSANOW, &old);
    return ready;
}
