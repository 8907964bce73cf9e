/* Stand-in for ksnetcomm.dll, the KSNET CAT card terminal's serial-port library (called members
 * only). No terminal is attached here: the bytes written to the terminal are appended to the file
 * that stands for its port, $DEVICE_STANDIN_DIR/COM<port> (default folder: /tmp), where a run can
 * read them back. */
#include <stdio.h>
#include <stdlib.h>

static int port_num = 0;
static FILE *port_file = NULL;

int CATSerialPort(int port, int baudrate)
{
    (void)baudrate;
    port_num = port;
    return port > 0 ? 0 : -1;
}

/* The window would receive the terminal's replies; this terminal sends none. */
int CATAsyncOpen(void *window)
{
    char path[4096];
    const char *dir = getenv("DEVICE_STANDIN_DIR");
    (void)window;
    if (port_num <= 0) return -1;
    snprintf(path, sizeof path, "%s/COM%d", dir && *dir ? dir : "/tmp", port_num);
    if (port_file) fclose(port_file);
    port_file = fopen(path, "ab");
    return port_file ? 0 : -1;
}

int CATAsyncWrite(const unsigned char *telegram, int length)
{
    if (!port_file || length < 0) return -1;
    if (fwrite(telegram, 1, (size_t)length, port_file) != (size_t)length) return -1;
    fflush(port_file);
    return length;
}

int CATAsyncClose(void)
{
    if (!port_file) return -1;
    fclose(port_file);
    port_file = NULL;
    return 0;
}
