/* Plain stand-in for the native WebRTC engine libWebRTC.dll (an engine that can't be had here), with
 * the entry points MyRTC.cs calls. It carries a screen between two ends on this machine over TCP:
 * - a sharing end (mode Camera or ScreenShare) listens on 127.0.0.1 when started; its offer ("sdp")
 *   and its candidate ("ice") name that port. Once a viewer connects it sends this display's screen
 *   (X11, $DISPLAY) about twice a second as frames: width, height (int32) and width*height BGRA pixels.
 * - a viewing end (ScreenViewer) connects to the port the offer names, answers ("sdp"), and hands each
 *   frame it reads to the image callback.
 * Each end reports the link as "ice_state" (2 connected, 5 disconnected). Built by quameVik.csproj
 * with gcc into libWebRTC.so (mapped for Mono in quameVik.dll.config). Messages to the program are
 * the JSON lines RTCClient.StartCallback reads. */
#include <arpa/inet.h>
#include <netinet/in.h>
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/socket.h>
#include <unistd.h>
#include <X11/Xlib.h>
#include <X11/Xutil.h>

typedef void (*msg_cb)(const char *peer, const char *message);
typedef void (*image_cb)(const char *peer, void *argb, int size, int width, int height, int rotation);

struct peer {
    char name[512];
    int mode;
    msg_cb msg;
    image_cb image;
    int listen_fd, fd, port;
    volatile int running;
    pthread_t thread;
    int has_thread;
    struct peer *next;
};

static struct peer *peers;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

static struct peer *find(const char *name)
{
    struct peer *p;
    pthread_mutex_lock(&lock);
    for (p = peers; p && strcmp(p->name, name) != 0; p = p->next)
        ;
    pthread_mutex_unlock(&lock);
    return p;
}

static void tell(struct peer *p, const char *type, const char *data, int quoted)
{
    char text[1024];
    snprintf(text, sizeof text, quoted ? "{\"type\":\"%s\",\"data\":\"%s\"}" : "{\"type\":\"%s\",\"data\":%s}", type, data);
    if (p->msg)
        p->msg(p->name, text);
}

static int io_all(int fd, char *buf, long len, int sending)
{
    while (len > 0) {
        long n = sending ? send(fd, buf, len, MSG_NOSIGNAL) : recv(fd, buf, len, 0);
        if (n <= 0)
            return 0;
        buf += n;
        len -= n;
    }
    return 1;
}

/* One row of the screen as BGRA, whatever the display's depth (true colour or a colour map). */
static void to_bgra(Display *dpy, XImage *img, int y, int w, unsigned char *out)
{
    Visual *vis = DefaultVisual(dpy, DefaultScreen(dpy));
    unsigned long masks[3] = {vis->blue_mask, vis->green_mask, vis->red_mask};
    static XColor map[256];
    int x, c;
    if (vis->class != TrueColor && vis->class != DirectColor && y == 0) {
        for (x = 0; x < 256; x++)
            map[x].pixel = x;
        XQueryColors(dpy, DefaultColormap(dpy, DefaultScreen(dpy)), map, vis->map_entries < 256 ? vis->map_entries : 256);
    }
    for (x = 0; x < w; x++) {
        unsigned long px = XGetPixel(img, x, y);
        for (c = 0; c < 3; c++) {
            if (vis->class == TrueColor || vis->class == DirectColor) {
                unsigned long m = masks[c], v = px & m;
                while (m && !(m & 1)) {
                    m >>= 1;
                    v >>= 1;
                }
                out[x * 4 + c] = m ? (unsigned char)(v * 255 / m) : 0;
            } else {
                XColor *e = &map[px & 255];
                out[x * 4 + c] = (unsigned char)((c == 0 ? e->blue : c == 1 ? e->green : e->red) >> 8);
            }
        }
        out[x * 4 + 3] = 0xFF;
    }
}

/* Sharing end: waits for the viewer, then sends the screen until stopped or the viewer leaves. */
static void *share(void *arg)
{
    struct peer *p = arg;
    Display *dpy = XOpenDisplay(NULL);
    p->fd = accept(p->listen_fd, NULL, NULL);
    if (p->fd >= 0 && p->running) {
        tell(p, "ice_state", "2", 0);
        while (p->running) {
            int w = 0, h = 0, ok = 0;
            XImage *img = NULL;
            if (dpy) {
                Window root = DefaultRootWindow(dpy);
                XWindowAttributes wa;
                XGetWindowAttributes(dpy, root, &wa);
                w = wa.width;
                h = wa.height;
                img = XGetImage(dpy, root, 0, 0, w, h, AllPlanes, ZPixmap);
            }
            if (img) {
                int head[2] = {w, h}, y;
                unsigned char *row = malloc((long)w * 4);
                ok = io_all(p->fd, (char *)head, sizeof head, 1);
                for (y = 0; ok && y < h; y++) {
                    to_bgra(dpy, img, y, w, row);
                    ok = io_all(p->fd, (char *)row, (long)w * 4, 1);
                }
                free(row);
            }
            if (img)
                XDestroyImage(img);
            if (!ok)
                break;
            usleep(500000);
        }
    }
    if (dpy)
        XCloseDisplay(dpy);
    tell(p, "ice_state", "5", 0);
    return NULL;
}

/* Viewing end: reads frames and hands them to the image callback until stopped or the link ends. */
static void *view(void *arg)
{
    struct peer *p = arg;
    int head[2];
    tell(p, "ice_state", "2", 0);
    while (p->running && io_all(p->fd, (char *)head, sizeof head, 0)) {
        long size = (long)head[0] * head[1] * 4;
        char *argb = head[0] > 0 && head[1] > 0 ? malloc(size) : NULL;
        if (!argb || !io_all(p->fd, argb, size, 0)) {
            free(argb);
            break;
        }
        if (p->image)
            p->image(p->name, argb, (int)size, head[0], head[1], 0);
        free(argb);
    }
    tell(p, "ice_state", "5", 0);
    return NULL;
}

int AirWebrtc_Init(const char *json) { return 1; }

int AirWebrtc_CeratePeerConnection(const char *name, msg_cb cb, const char *json)
{
    const char *mode = json ? strstr(json, "\"mode\":") : NULL;
    struct peer *p = find(name);
    if (!p) {
        p = calloc(1, sizeof *p);
        snprintf(p->name, sizeof p->name, "%s", name);
        pthread_mutex_lock(&lock);
        p->next = peers;
        peers = p;
        pthread_mutex_unlock(&lock);
    }
    p->msg = cb;
    p->mode = mode ? atoi(mode + 7) : 0;
    p->listen_fd = p->fd = -1;
    return 1;
}

int AirWebrtc_SetMediaCallBack(const char *name, image_cb sporadic, image_cb iframe, void *frame, void *raw)
{
    struct peer *p = find(name);
    if (p)
        p->image = iframe;
    return p != NULL;
}

int AirWebrtc_Start(const char *name)
{
    struct peer *p = find(name);
    struct sockaddr_in a;
    socklen_t len = sizeof a;
    char text[128];
    if (!p)
        return 0;
    p->running = 1;
    if (p->mode == 3)
        return 1;
    memset(&a, 0, sizeof a);
    a.sin_family = AF_INET;
    a.sin_addr.s_addr = htonl(INADDR_LOOPBACK);
    p->listen_fd = socket(AF_INET, SOCK_STREAM, 0);
    if (bind(p->listen_fd, (struct sockaddr *)&a, sizeof a) != 0 || listen(p->listen_fd, 1) != 0)
        return 0;
    getsockname(p->listen_fd, (struct sockaddr *)&a, &len);
    p->port = ntohs(a.sin_port);
    p->has_thread = pthread_create(&p->thread, NULL, share, p) == 0;
    snprintf(text, sizeof text, "offer tcp 127.0.0.1 %d", p->port);
    tell(p, "sdp", text, 1);
    snprintf(text, sizeof text, "candidate tcp 127.0.0.1 %d", p->port);
    tell(p, "ice", text, 1);
    return 1;
}

int AirWebrtc_RemoteSdpProcess(const char *name, const char *type, const char *sdp)
{
    struct peer *p = find(name);
    const char *at = sdp ? strstr(sdp, "tcp 127.0.0.1 ") : NULL;
    struct sockaddr_in a;
    if (!p)
        return 0;
    if (p->mode != 3 || strcmp(type, "OfferSdp") != 0)
        return 1;
    if (!at)
        return 0;
    memset(&a, 0, sizeof a);
    a.sin_family = AF_INET;
    a.sin_addr.s_addr = htonl(INADDR_LOOPBACK);
    a.sin_port = htons(atoi(at + 14));
    p->fd = socket(AF_INET, SOCK_STREAM, 0);
    if (connect(p->fd, (struct sockaddr *)&a, sizeof a) != 0)
        return 0;
    tell(p, "sdp", "answer tcp 127.0.0.1", 1);
    tell(p, "ice", "candidate tcp 127.0.0.1", 1);
    p->has_thread = pthread_create(&p->thread, NULL, view, p) == 0;
    return 1;
}

int AirWebrtc_AddIceCandidate(const char *name, const char *ice) { return find(name) != NULL; }

void AirWebrtc_Stop(const char *name)
{
    struct peer *p = find(name);
    if (!p)
        return;
    p->running = 0;
    if (p->listen_fd >= 0)
        shutdown(p->listen_fd, SHUT_RDWR);
    if (p->fd >= 0)
        shutdown(p->fd, SHUT_RDWR);
    if (p->has_thread)
        pthread_join(p->thread, NULL);
    if (p->listen_fd >= 0)
        close(p->listen_fd);
    if (p->fd >= 0)
        close(p->fd);
    p->listen_fd = p->fd = -1;
    p->has_thread = 0;
}

int AirWebrtc_DataChannelSend(const char *name, void *data, int len) { return 0; }

int AirWebrtc_LiveInterface(const char *name, const char *msg) { return find(name) != NULL; }

int AirWebrtc_Exit(void) { return 1; }
