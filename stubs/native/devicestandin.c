/* Stand-in for the Windows DLLs the program declares (setup_files\FTD2XX.DLL and the serial
 * calls of kernel32.dll), for running it under Mono on Linux. It is not a model of any driver:
 * opening a port connects to the device stand-in over loopback TCP at DEVICE_STANDIN_ADDRESS
 * ("host:port"), writes send bytes there, reads receive them. Signatures follow the Declare
 * lines of src/Interface_D2xx.vb as Mono marshals them (Boolean = 4-byte int, Long = int64). */
#include <errno.h>
#include <netdb.h>
#include <netinet/in.h>
#include <netinet/tcp.h>
#include <poll.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <sys/ioctl.h>
#include <sys/socket.h>
#include <time.h>
#include <unistd.h>

#define MAXDWORD 0xFFFFFFFFu
#define FT_READ_TIMEOUT_MS 3000

typedef struct { int32_t DCBlength, BaudRate, fBitFields; int16_t wReserved, XonLim, XoffLim;
	uint8_t ByteSize, Parity, StopBits, XonChar, XoffChar, ErrorChar, EofChar, EvtChar;
	int16_t wReserved1; } DCB;
typedef struct { uint32_t ReadIntervalTimeout, ReadTotalTimeoutMultiplier, ReadTotalTimeoutConstant,
	WriteTotalTimeoutMultiplier, WriteTotalTimeoutConstant; } COMMTIMEOUTS;
typedef struct { int32_t Internal, InternalHigh, Offset, OffsetHigh, hEvent; } OVERLAPPED;

/* A handle is an id that is never reused, so a stale handle finds no connection. */
static struct { intptr_t id; int fd; DCB dcb; COMMTIMEOUTS to; } conn[16];
static intptr_t next_id = 0x1000;

static int lookup(void *h)
{
	for (int i = 0; i < 16; i++)
		if (conn[i].id && conn[i].id == (intptr_t)h) return i;
	return -1;
}

static void *open_conn(void)
{
	const char *addr = getenv("DEVICE_STANDIN_ADDRESS");
	char host[256];
	const char *colon = addr ? strrchr(addr, ':') : NULL;
	struct addrinfo hints = { .ai_family = AF_UNSPEC, .ai_socktype = SOCK_STREAM }, *ai;
	int i, fd, one = 1;
	if (!colon || colon - addr >= (long)sizeof host) return NULL;
	memcpy(host, addr, colon - addr);
	host[colon - addr] = 0;
	for (i = 0; i < 16 && conn[i].id; i++);
	if (i == 16 || getaddrinfo(host, colon + 1, &hints, &ai)) return NULL;
	fd = socket(ai->ai_family, SOCK_STREAM | SOCK_CLOEXEC, 0);
	if (fd >= 0 && connect(fd, ai->ai_addr, ai->ai_addrlen)) { close(fd); fd = -1; }
	freeaddrinfo(ai);
	if (fd < 0) return NULL;
	setsockopt(fd, IPPROTO_TCP, TCP_NODELAY, &one, sizeof one);
	memset(&conn[i], 0, sizeof conn[i]);
	conn[i].fd = fd;
	conn[i].dcb = (DCB){ .DCBlength = sizeof(DCB), .BaudRate = 9600, .fBitFields = 1, .ByteSize = 8 };
	conn[i].id = next_id++;
	return (void *)conn[i].id;
}

static int close_conn(void *h)
{
	int i = lookup(h);
	if (i < 0) return 0;
	close(conn[i].fd);
	conn[i].id = 0;
	return 1;
}

static int send_all(int i, const uint8_t *buf, int n)
{
	int done = 0;
	while (done < n) {
		ssize_t r = send(conn[i].fd, buf + done, n - done, MSG_NOSIGNAL);
		if (r < 0 && errno == EINTR) continue;
		if (r <= 0) return -1;
		done += r;
	}
	return done;
}

static int queued(int i)
{
	int n = 0;
	ioctl(conn[i].fd, FIONREAD, &n);
	return n;
}

static uint64_t now_ms(void)
{
	struct timespec t;
	clock_gettime(CLOCK_MONOTONIC, &t);
	return (uint64_t)t.tv_sec * 1000 + t.tv_nsec / 1000000;
}

/* Waits up to ms (-1 = no limit) for bytes; returns 1 when something (data or EOF) is there. */
static int wait_readable(int i, int64_t ms)
{
	struct pollfd p = { .fd = conn[i].fd, .events = POLLIN };
	int r;
	while ((r = poll(&p, 1, ms > INT32_MAX ? INT32_MAX : (int)ms)) < 0 && errno == EINTR);
	return r > 0;
}

/* Takes what is queued, up to n bytes, without waiting. Returns -1 on EOF or error. */
static int take(int i, uint8_t *buf, int n)
{
	ssize_t r = recv(conn[i].fd, buf, n, MSG_DONTWAIT);
	if (r < 0 && (errno == EAGAIN || errno == EWOULDBLOCK || errno == EINTR)) return 0;
	return r > 0 ? (int)r : -1;
}

/* Reads until n bytes, EOF, the total deadline (0 = none) or the gap after a byte exceeds
 * interval_ms (0 = none). */
static int read_until(int i, uint8_t *buf, int n, uint64_t deadline, uint64_t interval_ms)
{
	int got = 0, r;
	while (got < n) {
		int64_t wait = -1;
		if (deadline) wait = deadline > now_ms() ? (int64_t)(deadline - now_ms()) : 0;
		if (got && interval_ms && (wait < 0 || (uint64_t)wait > interval_ms)) wait = interval_ms;
		if (!wait_readable(i, wait) || (r = take(i, buf + got, n - got)) < 0) break;
		got += r;
	}
	return got;
}

/* ---- setup_files\FTD2XX.DLL ---- */

int FT_ListDevices(int64_t *arg1, int64_t *arg2, int flags)
{
	(void)arg2;
	if (!(flags & (int)0x80000000)) return 16; /* only FT_LIST_NUMBER_ONLY is used */
	*arg1 = getenv("DEVICE_STANDIN_ADDRESS") ? 1 : 0;
	return 0;
}

int FT_OpenEx(uint8_t *arg, int flags, void **handle)
{
	void *h = open_conn();
	(void)arg; (void)flags;
	if (!h) return 2;
	*handle = h;
	return 0;
}

int FT_Open(int16_t device, void **handle)
{
	void *h = open_conn();
	(void)device;
	if (!h) return 2;
	*handle = h;
	return 0;
}

int FT_Close(void *h) { return close_conn(h) ? 0 : 1; }

int FT_SetBaudRate(void *h, int baud) { (void)baud; return lookup(h) < 0 ? 1 : 0; }

int FT_GetQueueStatus(void *h, int *rx)
{
	int i = lookup(h);
	if (i < 0) return 1;
	*rx = queued(i);
	if (*rx == 0 && wait_readable(i, 1) && (*rx = queued(i)) == 0)
		usleep(1000); /* peer closed: poll returns at once, keep ~1 ms per poll */
	return 0;
}

int FT_Write(void *h, uint8_t *buf, int n, int *written)
{
	int i = lookup(h);
	if (i < 0) return 1;
	*written = send_all(i, buf, n) < 0 ? 0 : n;
	return *written == n ? 0 : 4;
}

int FT_Read(void *h, uint8_t *buf, int n, int *got)
{
	int i = lookup(h);
	if (i < 0) return 1;
	*got = read_until(i, buf, n, now_ms() + FT_READ_TIMEOUT_MS, 0);
	return 0;
}

/* ---- kernel32.dll (Declare Auto: Mono on Linux looks up the plain name, strings as UTF-8) ---- */

void *CreateFile(const char *name, int access, int share, void *sa, int disposition, int flags, void *tmpl)
{
	void *h = open_conn();
	(void)name; (void)access; (void)share; (void)sa; (void)disposition; (void)flags; (void)tmpl;
	return h ? h : (void *)(intptr_t)-1;
}

int GetCommState(void *h, DCB *dcb)
{
	int i = lookup(h);
	if (i < 0) return 0;
	*dcb = conn[i].dcb;
	return 1;
}

int SetCommState(void *h, DCB *dcb)
{
	int i = lookup(h);
	if (i < 0) return 0;
	conn[i].dcb = *dcb;
	return 1;
}

int GetCommTimeouts(void *h, COMMTIMEOUTS *to)
{
	int i = lookup(h);
	if (i < 0) return 0;
	*to = conn[i].to;
	return 1;
}

int SetCommTimeouts(void *h, COMMTIMEOUTS *to)
{
	int i = lookup(h);
	if (i < 0) return 0;
	conn[i].to = *to;
	return 1;
}

int WriteFile(void *h, uint8_t *buf, int n, int *written, void *overlapped)
{
	int i = lookup(h);
	(void)overlapped;
	if (i < 0) return 0;
	*written = send_all(i, buf, n) < 0 ? 0 : n;
	return *written == n;
}

/* Read time-outs as Windows applies them to a serial port. */
int ReadFile(void *h, uint8_t *buf, int n, int *got, OVERLAPPED overlapped)
{
	int i = lookup(h), r;
	COMMTIMEOUTS t;
	(void)overlapped;
	if (i < 0) return 0;
	t = conn[i].to;
	*got = 0;
	if (n <= 0) return 1;
	if (t.ReadIntervalTimeout == MAXDWORD && t.ReadTotalTimeoutMultiplier == 0 && t.ReadTotalTimeoutConstant == 0) {
		r = take(i, buf, n); /* return at once with what is there */
		*got = r > 0 ? r : 0;
	} else if (t.ReadIntervalTimeout == MAXDWORD && t.ReadTotalTimeoutMultiplier == MAXDWORD
			&& t.ReadTotalTimeoutConstant > 0 && t.ReadTotalTimeoutConstant < MAXDWORD) {
		if (queued(i) || wait_readable(i, t.ReadTotalTimeoutConstant)) {
			r = take(i, buf, n); /* at once if a byte is there, else on the first byte */
			*got = r > 0 ? r : 0;
		}
	} else {
		uint64_t total = (uint64_t)t.ReadTotalTimeoutMultiplier * (uint32_t)n + t.ReadTotalTimeoutConstant;
		*got = read_until(i, buf, n, total ? now_ms() + total : 0, t.ReadIntervalTimeout);
	}
	return 1;
}

int CloseHandle(void *h) { return close_conn(h); }

int TransmitCommChar(void *h, uint8_t c)
{
	int i = lookup(h);
	return i >= 0 && send_all(i, &c, 1) == 1;
}
