/* Stand-in for the USB digital I/O board (a device, not rebuilt): one simulated board with
   8 outputs and 8 inputs that answers each CR-ended ASCII command with one CR-ended line.
   The input pins come from the environment variable USBIOMINIA_IN (two hex digits, 00 when unset). */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include "board.h"

static unsigned char out_byte;      /* output port as last set */
static char answer[64];             /* the answer waiting to be read, "" when none */

static int hex_value(const char *s, int n)
{
    char digits[3] = {0};
    char *end;
    long v;
    memcpy(digits, s, n);
    v = strtol(digits, &end, 16);
    return (n > 0 && *end == 0) ? (int)v : -1;
}

static unsigned char in_byte(void)
{
    const char *pins = getenv("USBIOMINIA_IN");
    int v = pins ? hex_value(pins, strlen(pins) > 2 ? 2 : (int)strlen(pins)) : 0;
    return v < 0 ? 0 : (unsigned char)v;
}

void board_write(const unsigned char *data, int len)
{
    char cmd[64] = {0};
    int n = 0, v;
    while (n < len && n < 63 && data[n] != '\r') {
        cmd[n] = (char)data[n];
        n++;
    }
    if (strcmp(cmd, "V") == 0) {
        strcpy(answer, "V=SIM 1.00\r");
        return;
    }
    if (strcmp(cmd, "ET") == 0 || strcmp(cmd, "EC") == 0) {
        out_byte = 0;
    } else if (strncmp(cmd, "EO", 2) == 0 && n == 4 && (v = hex_value(cmd + 2, 2)) >= 0) {
        out_byte = (unsigned char)v;
    } else if (strncmp(cmd, "EN", 2) == 0 || strncmp(cmd, "EF", 2) == 0) {
        v = n == 3 ? hex_value(cmd + 2, 1) : -1;    /* a bit past 7 changes nothing */
        if (v >= 0 && v <= 7 && cmd[1] == 'N') out_byte |= (unsigned char)(1 << v);
        if (v >= 0 && v <= 7 && cmd[1] == 'F') out_byte &= (unsigned char)~(1 << v);
    } else if (strcmp(cmd, "EI") == 0) {
        sprintf(answer, "EI=%02X\r", in_byte());
        return;
    } else if (strcmp(cmd, "FB") == 0) {
        sprintf(answer, "FB=%02X%02X\r", out_byte, in_byte());
        return;
    } else if (strcmp(cmd, "EO") != 0) {
        return;                     /* not a command of this board: no answer */
    }
    sprintf(answer, "%.2s=%02X\r", cmd, out_byte);
}

int board_read(unsigned char *buf, int len)
{
    int n = (int)strlen(answer);
    if (n > len) n = len;
    memcpy(buf, answer, n);
    answer[0] = 0;
    return n;
}
