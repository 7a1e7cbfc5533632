/* Plain stand-in for the native cast receiver libAirPlay.dll (a receiver engine that can't be had here),
 * with the entry points MyAirPlay.cs calls through DllHelper.cs. Start listens on 127.0.0.1 at the
 * "mirror_port" its parameters name ({"name":..,"mirror_port":7100,..}) and carries a sender's screen
 * to the program's callback table (Connect, Disconnect, Info, Data, Frame, State, in that order):
 * - a sender (the stand-in phone's "airplay <host:port>", stubs/Phone/AirPlaySend.cs) connects over TCP
 *   and sends one line "<device id> <device name>\n": Connect(handle, id, name);
 * - then frames: width, height (int32) and width*height BGRA pixels: Frame(handle, id, pixels, width, height);
 * - the sender closes, or Stop(handle, id) ends it: Disconnect(handle, id). One sender at a time.
 * Stop with an empty id stops the receiver. Built by quameVik.csproj with gcc into libAirPlay.so
 * (mapped for Mono in quameVik.dll.config). */
#include <arpa/inet.h>
#include <netinet/in.h>
#include <pthread.h>
#include <stdlib.h>
#include <string.h>
#include <sys/socket.h>
#include <unistd.h>

struct callbacks {
    void (*connect)(const char *handle, const char *id, const char *name);
    void (*disconnect)(const char *handle, const char *id);
    void (*info)(const char *handle, const char *id, int value, const char *info);
    void (*data)(const char *handle, const char *id, void *data);
    void (*frame)(const char *handle, const char *id, void *data, int width, int height);
    void (*state)(const char *handle, const char *id, int state);
};

static struct callbacks cb;
static char handle_name[512], sender_id[256];
static int listen_fd = -1, sender_fd = -1;
static volatile int running;
static pthread_t thread;

static int read_all(int fd, char *buf, long len)
{
    while (len > 0) {
        long n = recv(fd, buf, len, 0);
        if (n <= 0)
            return 0;
        buf += n;
        len -= n;
    }
    return 1;
}

/* One sender: its line, then its frames until it leaves or is stopped. */
static void receive(int fd)
{
    char line[512], *name;
    int n = 0, head[2];
    while (n < (int)sizeof line - 1 && recv(fd, line + n, 1, 0) == 1 && line[n] != '\n')
        n++;
    line[n] = 0;
    name = strchr(line, ' ');
    if (n == 0 || !name)
        return;
    *name++ = 0;
    strncpy(sender_id, line, sizeof sender_id - 1);
    cb.connect(handle_name, sender_id, name);
    while (running && read_all(fd, (char *)head, sizeof head)) {
        long size = (long)head[0] * head[1] * 4;
        char *bgra = head[0] > 0 && head[1] > 0 ? malloc(size) : NULL;
        if (!bgra || !read_all(fd, bgra, size)) {
            free(bgra);
            break;
        }
        cb.frame(handle_name, sender_id, bgra, head[0], head[1]);
        free(bgra);
    }
    cb.disconnect(handle_name, sender_id);
    sender_id[0] = 0;
}

static void *serve(void *arg)
{
    while (running) {
        int fd = accept(listen_fd, NULL, NULL);
        if (fd < 0)
            break;
        sender_fd = fd;
        receive(fd);
        sender_fd = -1;
        close(fd);
    }
    return NULL;
}

int Start(const char *handle, struct callbacks *callbacks, const char *json)
{
    const char *port = json ? strstr(json, "\"mirror_port\":") : NULL;
    struct sockaddr_in a;
    int on = 1;
    if (running)
        return 1;
    if (!callbacks || !port)
        return 0;
    cb = *callbacks;
    strncpy(handle_name, handle ? handle : "", sizeof handle_name - 1);
    memset(&a, 0, sizeof a);
    a.sin_family = AF_INET;
    a.sin_addr.s_addr = htonl(INADDR_LOOPBACK);
    a.sin_port = htons(atoi(port + 14));
    listen_fd = socket(AF_INET, SOCK_STREAM, 0);
    setsockopt(listen_fd, SOL_SOCKET, SO_REUSEADDR, &on, sizeof on);
    if (bind(listen_fd, (struct sockaddr *)&a, sizeof a) != 0 || listen(listen_fd, 1) != 0) {
        close(listen_fd);
        listen_fd = -1;
        return 0;
    }
    running = 1;
    pthread_create(&thread, NULL, serve, NULL);
    return 1;
}

void Stop(const char *handle, const char *id)
{
    if (id && *id) {
        if (sender_fd >= 0 && strcmp(id, sender_id) == 0)
            shutdown(sender_fd, SHUT_RDWR);
        return;
    }
    if (!running)
        return;
    running = 0;
    shutdown(listen_fd, SHUT_RDWR);
    if (sender_fd >= 0)
        shutdown(sender_fd, SHUT_RDWR);
    pthread_join(thread, NULL);
    close(listen_fd);
    listen_fd = -1;
}
