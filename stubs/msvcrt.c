/* Stand-in for msvcrt.dll, the Windows C runtime, which Mono maps to libc, where there is no
 * _getch. Only _getch is here: it reads one byte of standard input with read(2), past stdio's
 * buffer, so nothing meant for Console.ReadLine is taken; on a terminal it turns echo and line
 * mode off for that read, as _getch does on Windows. Built as libmsvcrt.so beside each program. */
#include <termios.h>
#include <unistd.h>

int _getch(void)
{
    struct termios saved, raw;
    unsigned char c;
    int tty = tcgetattr(STDIN_FILENO, &saved) == 0;
    int n;
    if (tty) {
        raw = saved;
        raw.c_lflag &= ~(ICANON | ECHO);
        raw.c_cc[VMIN] = 1;
        raw.c_cc[VTIME] = 0;
        tcsetattr(STDIN_FILENO, TCSANOW, &raw);
    }
    n = read(STDIN_FILENO, &c, 1);
    if (tty)
        tcsetattr(STDIN_FILENO, TCSANOW, &saved);
    return n == 1 ? c : -1;
}
