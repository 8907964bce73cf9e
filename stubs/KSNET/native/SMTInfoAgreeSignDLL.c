/* Stand-in for SMTInfoAgreeSignDLL.dll, the SPECOM (SMT) signature pad's serial-port library
 * (called members only). No pad is attached here: what the person draws on the pad is the file
 * $DEVICE_STANDIN_DIR/COM<port>-pad.txt (default folder: /tmp), one stroke per line as
 * "x,y x,y ..." on the pad's 240x80 surface. A signature request answers with those strokes drawn
 * into a 1-bit BMP; with no strokes there the pad gives no signature (-1). The request's lines are
 * appended to $DEVICE_STANDIN_DIR/COM<port>-pad-requests.txt. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define PAD_W 240
#define PAD_H 80
#define ROW ((PAD_W + 31) / 32 * 4)
#define BMP_SIZE (62 + ROW * PAD_H)

static int port_num = 0;

static void device_path(char *path, size_t size, const char *suffix)
{
    const char *dir = getenv("DEVICE_STANDIN_DIR");
    snprintf(path, size, "%s/COM%d%s", dir && *dir ? dir : "/tmp", port_num, suffix);
}

/* > 0: the port is open (the caller treats 0 and below as failure). */
int SMT_SerialOpen(int port, int bps)
{
    (void)bps;
    port_num = port;
    return port > 0 ? 1 : -1;
}

int SMT_SerialClosed(void)
{
    port_num = 0;
    return 0;
}

static void put16(unsigned char *p, int v) { p[0] = v & 255; p[1] = (v >> 8) & 255; }
static void put32(unsigned char *p, int v) { put16(p, v & 0xffff); put16(p + 2, (v >> 16) & 0xffff); }

/* Ink a 2x2 dot; bit 0 is black (palette entry 0). Rows are stored bottom-up. */
static void ink(unsigned char *bits, int x, int y)
{
    for (int dy = 0; dy < 2; dy++)
        for (int dx = 0; dx < 2; dx++) {
            int px = x + dx, py = y + dy;
            if (px < 0 || py < 0 || px >= PAD_W || py >= PAD_H) continue;
            bits[(PAD_H - 1 - py) * ROW + px / 8] &= (unsigned char)~(0x80 >> (px % 8));
        }
}

static void line(unsigned char *bits, int x0, int y0, int x1, int y1)
{
    int dx = abs(x1 - x0), dy = -abs(y1 - y0), sx = x0 < x1 ? 1 : -1, sy = y0 < y1 ? 1 : -1, err = dx + dy;
    for (;;) {
        ink(bits, x0, y0);
        if (x0 == x1 && y0 == y1) break;
        int e2 = 2 * err;
        if (e2 >= dy) { err += dy; x0 += sx; }
        if (e2 <= dx) { err += dx; y0 += sy; }
    }
}

/* type 1: image to the file, 2: image into outData, 5: both. Returns the image's byte count. */
int SMT_Sign_Info_SndRcv(int type, const char *line1, const char *line2, const char *line3,
                         const char *line4, const char *imgFile, unsigned char *outData)
{
    char path[4096], text[4096];
    unsigned char bmp[BMP_SIZE];
    int strokes = 0;
    if (port_num <= 0) return -1;

    device_path(path, sizeof path, "-pad-requests.txt");
    FILE *log = fopen(path, "a");
    if (log) { fprintf(log, "%s|%s|%s|%s\n", line1 ? line1 : "", line2 ? line2 : "", line3 ? line3 : "", line4 ? line4 : ""); fclose(log); }

    memset(bmp, 0, sizeof bmp);
    bmp[0] = 'B'; bmp[1] = 'M';
    put32(bmp + 2, BMP_SIZE); put32(bmp + 10, 62); put32(bmp + 14, 40);
    put32(bmp + 18, PAD_W); put32(bmp + 22, PAD_H); put16(bmp + 26, 1); put16(bmp + 28, 1);
    put32(bmp + 34, ROW * PAD_H); put32(bmp + 46, 2);
    bmp[58] = bmp[59] = bmp[60] = 255;            /* palette: 0 black, 1 white */
    memset(bmp + 62, 255, ROW * PAD_H);

    device_path(path, sizeof path, "-pad.txt");
    FILE *pad = fopen(path, "r");
    if (!pad) return -1;
    while (fgets(text, sizeof text, pad)) {
        int x, y, px = -1, py = -1, n;
        for (char *p = text; sscanf(p, "%d,%d%n", &x, &y, &n) == 2; p += n) {
            if (px >= 0) line(bmp + 62, px, py, x, y); else ink(bmp + 62, x, y);
            px = x; py = y; strokes = 1;
        }
    }
    fclose(pad);
    if (!strokes) return -1;

    if (type == 1 || type == 5) {
        FILE *f = imgFile ? fopen(imgFile, "wb") : NULL;
        if (!f) return -1;
        fwrite(bmp, 1, sizeof bmp, f);
        fclose(f);
    }
    if ((type == 2 || type == 5) && outData) memcpy(outData, bmp, sizeof bmp);
    return BMP_SIZE;
}
