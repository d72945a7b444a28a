/* Stand-in for the USB2BT adapter, which these machines lack; not the adapter's firmware.
 * It offers the adapter's serial port on a pseudo-terminal, linked under LINK (for example
 * /dev/ttyUSB0, where Mono's SerialPort.GetPortNames finds it), and answers the commands that
 * USB2BTp sends, from the state below. What a person would do on the other side comes in on
 * standard input, one line each:
 *   key XXXX            a key pressed on the USB keyboard (modifier byte, key code; hex)
 *   host ADDRESS NAME   a phone or PC in range that accepts pairing
 * Each line read from the port is printed as "> line", each line sent as "< line".
 *
 * usage: usb2bt [-w SECONDS] [-s STATEFILE] LINK
 *   -w  how long pairing waits for a host in range (default 30)
 *   -s  the file that keeps the state across runs, as the adapter keeps it across power cycles */
#define _XOPEN_SOURCE 600
#define _DEFAULT_SOURCE
#include <fcntl.h>
#include <poll.h>
#include <signal.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <termios.h>
#include <time.h>
#include <unistd.h>

enum { OFF, BT, USB };
struct host { char addr[32], name[64]; };
struct dev { int enable, mode, shortcut; struct host host; };

static char name[64] = "USB2BT-STUB";
static struct dev dev[3] = { { OFF, 0, 0xFFFF }, { OFF, 0, 0xFFFF }, { OFF, 0, 0xFFFF } };
static struct host hosts[32], inrange[8];
static int nhosts, ninrange;
static int toggle = 0xFFFF;
static int sel;                 /* the selected button, 0-2 */
static int monitor;             /* 4: toggle key, 1-3: that button's shortcut, 0: none */
static int debug, report;
static time_t pairing;          /* deadline while pairing, else 0 */
static int window = 30, master = -1;
static const char *link_name, *state_file;

static void send(const char *fmt, ...)
{
    char buf[256];
    va_list ap;
    va_start(ap, fmt);
    vsnprintf(buf, sizeof buf - 2, fmt, ap);
    va_end(ap);
    printf("< %s\n", buf);
    fflush(stdout);
    strcat(buf, "\r\n");
    if (write(master, buf, strlen(buf)) < 0)
        perror("write");
}

static const char *dash(const char *s) { return *s ? s : "-"; }
static void undash(char *s) { if (!strcmp(s, "-")) *s = 0; }

static void save(void)
{
    FILE *f;
    if (!state_file || !(f = fopen(state_file, "w")))
        return;
    fprintf(f, "name %s\ntoggle %X\n", name, toggle);
    for (int i = 0; i < 3; i++)
        fprintf(f, "dev %d %d %X %X %s %s\n", i + 1, dev[i].enable, dev[i].mode, dev[i].shortcut,
                dash(dev[i].host.addr), dash(dev[i].host.name));
    for (int i = 0; i < nhosts; i++)
        fprintf(f, "host %s %s\n", hosts[i].addr, hosts[i].name);
    fclose(f);
}

static void load(void)
{
    char line[256];
    FILE *f;
    if (!state_file || !(f = fopen(state_file, "r")))
        return;
    while (fgets(line, sizeof line, f)) {
        int n, e, m, s;
        struct host h = { "", "" };
        line[strcspn(line, "\r\n")] = 0;
        if (sscanf(line, "name %63[^\n]", name) == 1 || sscanf(line, "toggle %x", &toggle) == 1)
            continue;
        if (sscanf(line, "dev %d %d %x %x %31s %63[^\n]", &n, &e, &m, &s, h.addr, h.name) >= 5 && n >= 1 && n <= 3) {
            undash(h.addr), undash(h.name);
            dev[n - 1] = (struct dev){ e, m, s, h };
        } else if (sscanf(line, "host %31s %63[^\n]", h.addr, h.name) == 2 && nhosts < 32)
            hosts[nhosts++] = h;
    }
    fclose(f);
}

static struct host *known(const char *addr)
{
    for (int i = 0; i < nhosts; i++)
        if (!strcmp(hosts[i].addr, addr))
            return &hosts[i];
    return NULL;
}

/* The selected button gets the host, which then goes through the connection steps. */
static void connect_host(struct host h)
{
    dev[sel].enable = BT;
    dev[sel].host = h;
    send("s2:connecting");
    send("s3:confirm");
    send("s4:hid");
    send("s5:connected");
    save();
}

static void pair(struct host h)
{
    struct host *k = known(h.addr);
    if (k)
        *k = h;
    else if (nhosts < 32)
        hosts[nhosts++] = h;
    pairing = 0;
    connect_host(h);
}

static void state(void)
{
    send("R:USB2BT,%s", name);
    for (int i = 0; i < 3; i++)
        send("R:DEV,%d,%d,%X,%X,%s,%s", i + 1, dev[i].enable, dev[i].mode, dev[i].shortcut,
             dev[i].host.addr, dev[i].host.name);
    /* The hosts that are on no button. */
    for (int i = 0; i < nhosts; i++) {
        int on = 0;
        for (int d = 0; d < 3; d++)
            on |= dev[d].enable == BT && !strcmp(dev[d].host.addr, hosts[i].addr);
        if (!on)
            send("R:AP,%s,%s", hosts[i].addr, hosts[i].name);
    }
    send("R:END");
}

static void command(const char *c)
{
    int b, v;
    char rest[64];
    printf("> %s\n", c);
    fflush(stdout);
    if (!*c)
        return;
    if (debug)
        send("W:%s", c);
    if (!strcmp(c, "i"))
        state();
    else if (sscanf(c, "N%d,%x", &b, &v) == 2 && b >= 1 && b <= 3) {
        sel = b - 1;
        dev[sel].mode = v;
        pairing = 0;
        save();
        send("s1:ready");
    } else if (!strcmp(c, "P0,1")) {
        send("R:P0,1");
        pairing = time(NULL) + window;
        if (ninrange)
            pair(inrange[--ninrange]);
    } else if (!strcmp(c, "CUSB")) {
        dev[sel].enable = USB;
        dev[sel].host = (struct host){ "", "" };
        save();
    } else if (c[0] == 'C') {
        struct host *k = known(c + 1);
        if (k)
            connect_host(*k);
        else
            send("s1:failed");
    } else if (!strcmp(c, "H4,R"))
        send("H:%04X", toggle);
    else if (!strcmp(c, "H"))
        monitor = 0;
    else if (sscanf(c, "H%d,%63s", &b, rest) == 2 && b >= 1 && b <= 3 && !strcmp(rest, "C")) {
        dev[b - 1].shortcut = 0xFFFF;
        monitor = 0;
        save();
    } else if (sscanf(c, "H%d", &b) == 1 && b >= 1 && b <= 4 && !c[2])
        monitor = b;
    else if (!strcmp(c, "D1"))
        debug = 1;
    else if (!strcmp(c, "D0"))
        debug = report = 0;
    else if (!strcmp(c, "R1"))
        report = 1;
    else
        send("E:%s", c);
}

static void key(int k)
{
    if (report)
        send("R:key,%04X", k);
    if (monitor == 4) {
        toggle = k;
        save();
        send("H:%04X", k);
    } else if (monitor) {
        dev[monitor - 1].shortcut = k;
        monitor = 0;
        save();
        send("H:%04X", k);
    } else
        for (int i = 0; i < 3; i++)
            if (dev[i].shortcut == k)
                sel = i;            /* the shortcut switches the keyboard to that button */
}

static void person(const char *line)
{
    unsigned k;
    struct host h;
    if (sscanf(line, "key %x", &k) == 1)
        key(k & 0xFFFF);
    else if (sscanf(line, "host %31s %63[^\n]", h.addr, h.name) == 2) {
        if (pairing)
            pair(h);
        else if (ninrange < 8)
            inrange[ninrange++] = h;
    } else
        fprintf(stderr, "usb2bt: say \"key XXXX\" or \"host ADDRESS NAME\"\n");
}

static void quit(int sig)
{
    unlink(link_name);
    _exit(0);
}

/* Splits what has arrived into lines and hands each one on. */
static int lines(int fd, char *buf, size_t *len, size_t size, void (*each)(const char *))
{
    ssize_t n = read(fd, buf + *len, size - 1 - *len);
    if (n <= 0)
        return 0;
    *len += n;
    buf[*len] = 0;
    char *nl;
    while ((nl = strchr(buf, '\n'))) {
        *nl = 0;
        buf[strcspn(buf, "\r")] = 0;
        each(buf);
        *len -= nl + 1 - buf;
        memmove(buf, nl + 1, *len + 1);
    }
    if (*len == size - 1)
        *len = 0;
    return 1;
}

int main(int argc, char **argv)
{
    int opt;
    while ((opt = getopt(argc, argv, "w:s:")) != -1) {
        if (opt == 'w')
            window = atoi(optarg);
        else if (opt == 's')
            state_file = optarg;
        else
            return 2;
    }
    if (optind != argc - 1) {
        fprintf(stderr, "usage: usb2bt [-w SECONDS] [-s STATEFILE] LINK\n");
        return 2;
    }
    link_name = argv[optind];
    load();

    master = posix_openpt(O_RDWR | O_NOCTTY);
    if (master < 0 || grantpt(master) || unlockpt(master)) {
        perror("pty");
        return 1;
    }
    /* Keeping the slave open lets the program close and reopen the port without a hang-up. */
    int slave = open(ptsname(master), O_RDWR | O_NOCTTY);
    struct termios tio;
    tcgetattr(slave, &tio);
    cfmakeraw(&tio);
    tcsetattr(slave, TCSANOW, &tio);
    unlink(link_name);
    if (symlink(ptsname(master), link_name)) {
        perror(link_name);
        return 1;
    }
    signal(SIGINT, quit);
    signal(SIGTERM, quit);
    printf("usb2bt: %s on %s\n", name, link_name);
    fflush(stdout);

    char port_buf[512], in_buf[512];
    size_t port_len = 0, in_len = 0;
    for (;;) {
        struct pollfd p[2] = { { master, POLLIN }, { 0, POLLIN } };
        int timeout = pairing ? (int)(pairing - time(NULL)) * 1000 : -1;
        poll(p, 2, timeout < 0 && pairing ? 0 : timeout);
        if (pairing && time(NULL) >= pairing) {
            pairing = 0;
            send("s1:failed");
        }
        if (p[0].revents & POLLIN)
            lines(master, port_buf, &port_len, sizeof port_buf, command);
        if ((p[1].revents & (POLLIN | POLLHUP)) && !lines(0, in_buf, &in_len, sizeof in_buf, person))
            quit(0);
    }
}
