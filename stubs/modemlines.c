/*
 * Stand-in for the modem lines of a real serial driver, loaded with LD_PRELOAD.
 *
 * The module is reached over a pseudo-terminal pair (socat). Mono's SerialPort.Open sets DTR
 * through TIOCMGET/TIOCMSET, which a Linux pseudo-terminal refuses with ENOTTY, so Open fails.
 * Where a terminal refuses a modem-line request, this keeps the lines itself and lets the
 * request succeed, as a serial driver's does. Every other ioctl goes through unchanged.
 *
 * Build: gcc -shared -fPIC -o modemlines.so modemlines.c -ldl
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

static int lines = TIOCM_DTR | TIOCM_RTS | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;

int ioctl(int fd, unsigned long request, ...)
{
	static int (*real_ioctl)(int, unsigned long, ...);
	va_list ap;
	void *arg;
	int rc;

	va_start(ap, request);
	arg = va_arg(ap, void *);
	va_end(ap);
	if (!real_ioctl)
		real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
	rc = real_ioctl(fd, request, arg);
	if (rc == -1 && errno == ENOTTY && isatty(fd)) {
		switch (request) {
		case TIOCMGET:
			*(int *)arg = lines;
			return 0;
		case TIOCMSET:
			lines = *(int *)arg;
			return 0;
		case TIOCMBIS:
			lines |= *(int *)arg;
			return 0;
		case TIOCMBIC:
			lines &= ~*(int *)arg;
			return 0;
		}
		errno = ENOTTY;
	}
	return rc;
}
