/*
 * Stand-in for the native Windows Serial.dll (class CSerial) that PTZ.DoSendCommand calls through
 * SerialWrapper. No camera is attached here: each Write appends its bytes to a file named after
 * the port ("COM1", "COM2", ...) in the folder that the environment variable PTZ_SERIAL_DIR names
 * (by default the working folder), so a run can read exactly the bytes a camera would receive.
 * Mono maps Serial.dll and its C++-mangled entry points to these names through PTZ.dll.config.
 */
#include <stdio.h>
#include <stdlib.h>

typedef struct {
    char path[4096];
} serial_t;

void *CreateSerial(void) { return calloc(1, sizeof(serial_t)); }

void DeleteSerial(void *self) { free(self); }

int Serial_Open(serial_t *self, const char *device, int in_queue, int out_queue, int overlapped)
{
    const char *dir = getenv("PTZ_SERIAL_DIR");
    snprintf(self->path, sizeof self->path, "%s/%s", dir && *dir ? dir : ".", device);
    return 0;
}

int Serial_Setup(serial_t *self, int baud_rate, int data_bits, int parity, int stop_bits) { return 0; }

int Serial_Write(serial_t *self, const unsigned char *data, int length, unsigned int *written,
                 void *overlapped, unsigned int timeout)
{
    FILE *port = fopen(self->path, "ab");
    if (!port)
        return -1;
    fwrite(data, 1, (size_t)length, port);
    fclose(port);
    return 0;
}

int Serial_Close(serial_t *self) { return 0; }
