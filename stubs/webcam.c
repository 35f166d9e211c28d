/* Stand-in for the webcam and its Windows driver (Video for Windows: avicap32.dll and user32's
   SendMessage), built as libavicap32.so and libuser32.so for Mono. It is a plain device stand-in,
   not the real API: the camera sees the .bmp file named by WEBCAM_FRAME. */
#include <stdio.h>
#include <stdlib.h>

#define WM_CAP_DRIVER_CONNECT 0x40A
#define WM_CAP_FILE_SAVEDIB 0x419
#define WM_CAP_GRAB_FRAME 0x43C

static char *frame;
static long frame_size;

void *capCreateCaptureWindowA(const char *name, int style, int x, int y, int w, int h, void *parent, int id)
{
    return (void *)1;
}

/* Reads the camera's picture file as it is now into frame; 0 when there is none. */
static int grab(void)
{
    const char *path = getenv("WEBCAM_FRAME");
    FILE *f = path ? fopen(path, "rb") : NULL;
    if (!f)
        return 0;
    fseek(f, 0, SEEK_END);
    frame_size = ftell(f);
    rewind(f);
    free(frame);
    frame = malloc(frame_size);
    frame_size = fread(frame, 1, frame_size, f);
    fclose(f);
    return 1;
}

int SendMessageA(void *hwnd, int msg, int wparam, const char *lparam)
{
    FILE *f;
    switch (msg) {
    case WM_CAP_DRIVER_CONNECT:
    case WM_CAP_GRAB_FRAME:
        return grab();
    case WM_CAP_FILE_SAVEDIB:
        if (!frame || !(f = fopen(lparam, "wb")))
            return 0;
        fwrite(frame, 1, frame_size, f);
        fclose(f);
        return 1;
    }
    return 0;
}
