/* Device stand-in for the USB I2C adapter's Windows driver i2cfe.dll, built for Mono off Windows.
 * It records the bytes the program sends, in decimal, one line for each open to its close, to the
 * file named by I2CFE_LOG (appended) or to standard error. With I2CFE_UNPLUGGED set, no adapter
 * is attached and openIO_async answers 0. */
#include <stdio.h>
#include <stdlib.h>

static FILE *out;
static int sent;

int openIO_async(void)
{
    const char *log = getenv("I2CFE_LOG");

    if (getenv("I2CFE_UNPLUGGED"))
        return 0;
    if (!out)
        out = log ? fopen(log, "a") : stderr;
    sent = 0;
    return out ? 1 : 0;
}

int write_dev_async(int handle, const unsigned char *buffer, int length, int *written, int msec)
{
    int i;

    if (!out)
        return 0;
    for (i = 0; i < length; i++)
        fprintf(out, sent++ ? " %d" : "%d", buffer[i]);
    *written = length;
    return 1;
}

int close_async(void)
{
    if (!out)
        return 0;
    fputc('\n', out);
    if (out != stderr)
        fclose(out);
    out = NULL;
    return 1;
}
