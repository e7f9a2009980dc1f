/* Stand-in for the native mpusbapi_vb.dll that 003 declares: one write pipe and one read pipe
   to the simulated board in board.c, which answers to vid_0b2d&pid_0054 as instance 0. */
#include <string.h>
#include <strings.h>
#include "board.h"

#define INVALID_HANDLE_VALUE (-1)
#define ERROR_INVALID_HANDLE 6
#define ERROR_SEM_TIMEOUT 121
#define MP_WRITE 0
#define MP_READ 1

void SetLastError(int code);

static const char board_vid_pid[] = "vid_0b2d&pid_0054";
static int pipe_open[2];            /* indexed by direction; the handle is direction + 1 */

int MPUSBGetDeviceCount(const char *vid_pid)
{
    return vid_pid && strcasecmp(vid_pid, board_vid_pid) == 0 ? 1 : 0;
}

int MPUSBOpen(int instance, const char *vid_pid, const char *ep, int dir, int reserved)
{
    (void)ep;
    (void)reserved;
    if (instance != 0 || MPUSBGetDeviceCount(vid_pid) == 0 || (dir != MP_WRITE && dir != MP_READ))
        return INVALID_HANDLE_VALUE;
    pipe_open[dir] = 1;
    return dir + 1;
}

static int is_open(int handle, int dir)
{
    if ((dir == MP_WRITE || dir == MP_READ) && handle == dir + 1 && pipe_open[dir]) return 1;
    SetLastError(ERROR_INVALID_HANDLE);
    return 0;
}

int MPUSBClose(int handle)
{
    if (!is_open(handle, handle - 1)) return 0;
    pipe_open[handle - 1] = 0;
    return 1;
}

int MPUSBWrite(int handle, const unsigned char *data, int len, int *written, int ms)
{
    (void)ms;
    *written = 0;
    if (!is_open(handle, MP_WRITE)) return 0;
    board_write(data, len);
    *written = len;
    return 1;
}

int MPUSBRead(int handle, unsigned char *data, int len, int *read, int ms)
{
    (void)ms;
    *read = 0;
    if (!is_open(handle, MP_READ)) return 0;
    *read = board_read(data, len);
    if (*read > 0) return 1;
    SetLastError(ERROR_SEM_TIMEOUT);
    return 0;
}
