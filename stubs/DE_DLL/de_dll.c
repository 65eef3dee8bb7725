/* Stand-in for DE_DLL.dll, the vendor library of the Agrident APR reader, for 006_BrisaTra's classApr under Mono
   (BrisaTra.exe.config maps DE_DLL.dll and its two entry points here). The reader is the folder APR_DEVICE names,
   holding what it holds: History.txt its readings as the library hands them over (five fields a record: when it was
   read, "P" and two digits then the action number in three and the value in six, the kind, the tag with a "/" after
   the country, the data), Actions.txt its action codes (number,code) and Links.txt its tag assignments. Each
   command is done at once, so no task is ever left running; without the folder the port does not open. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>
#include <unistd.h>

typedef struct { char *Msg; short Length; } TransferMsg;                              /* ST_DE_DLL_CMD_TRANSFER_MSG */
typedef struct { short AktTask; unsigned char CntTask, Connection; short TaskStatus; } TaskStatus;
typedef struct { char *Path; char *File; unsigned char DataType; } FileCommand;     /* the HH data and list commands */
typedef struct { unsigned char h, m, s, d, mo, y; } InternTime;                      /* ST_DE_DLL_GET_INTERN_TIME */

enum { OK = 0, PORT_NOT_OPEN = 1, UNKNOWN_COMMAND = 2, NO_MSG = 3, FILE_NOT_FOUND = 8 };

static int port_open;
static unsigned char reply[32];
static int reply_length;

static void device_file(char *path, size_t size, const char *name)
{
    snprintf(path, size, "%s/%s", getenv("APR_DEVICE"), name);
}

/* The PC's file of a command, its folder and name as the Windows program writes them ("\" read as "/"). */
static void pc_file(char *path, size_t size, const FileCommand *command)
{
    char *c;
    snprintf(path, size, "%s/%s", command->Path, command->File);
    for (c = path; *c; c++)
        if (*c == '\\') *c = '/';
}

static int copy(const char *from, const char *to)
{
    char buffer[4096];
    size_t n;
    FILE *in = fopen(from, "rb"), *out = in ? fopen(to, "wb") : NULL;
    if (!out) {
        if (in) fclose(in);
        return FILE_NOT_FOUND;
    }
    while ((n = fread(buffer, 1, sizeof buffer, in)) > 0) fwrite(buffer, 1, n, out);
    fclose(in);
    fclose(out);
    return OK;
}

static int count_lines(const char *path)
{
    char line[1024];
    int count = 0;
    FILE *in = fopen(path, "r");
    if (!in) return 0;
    while (fgets(line, sizeof line, in))
        if (strspn(line, " \r\n") < strlen(line)) count++;
    fclose(in);
    return count;
}

/* The answer to a message sent to the reader: its status (1: battery, room, records held) or a count (20,25,57 the
   action codes; 20,25,61 the assignments). classApr reads it from the fourth byte on. */
static int answer(const unsigned char *msg, int length)
{
    char path[4096];
    int count;
    memset(reply, 0, sizeof reply);
    reply[0] = 0x10; reply[1] = 0x02; reply[2] = 0x01;
    if (length == 1 && msg[0] == 1) {
        device_file(path, sizeof path, "History.txt");
        count = count_lines(path);
        reply[3] = 21; reply[4] = 2; reply[5] = 90;
        reply[6] = 0x0F; reply[7] = 0x0F;
        reply[8] = count & 0xFF; reply[9] = count >> 8;
        reply_length = 14;
        return OK;
    }
    if (length == 3 && msg[0] == 20 && msg[1] == 25 && (msg[2] == 57 || msg[2] == 61)) {
        device_file(path, sizeof path, msg[2] == 57 ? "Actions.txt" : "Links.txt");
        count = count_lines(path);
        reply[3] = 21; reply[4] = 25; reply[5] = msg[2] - 1;
        reply[6] = count & 0xFF; reply[7] = count >> 8;
        reply_length = 11;
        return OK;
    }
    return UNKNOWN_COMMAND;
}

int vDE_DLL_Version(void)
{
    return 0x01000000;
}

short vDE_DLLCmd(unsigned char port, short command, void *parameter)
{
    static const char *lists[] = { "History.txt", "Links.txt", "Actions.txt" };
    const char *device = getenv("APR_DEVICE");
    char from[4096], to[4096];
    (void)port;

    switch (command) {
    case 3:                                       /* open the port: the reader answers when it is there */
        port_open = device && access(device, F_OK) == 0;
        return port_open ? OK : PORT_NOT_OPEN;
    case 4: port_open = 0; return OK;
    case 1: return OK;                            /* stop the task: none runs */
    case 5: memset(parameter, 0, sizeof(TaskStatus)); return OK;
    case 83: return NO_MSG;
    }
    if (!port_open) return PORT_NOT_OPEN;
    switch (command) {
    case 6: case 7: case 60: return OK;           /* the clock sent and asked, the version asked */
    case 9: {                                     /* the clock: the PC's, as the reader was set to it */
        time_t now = time(NULL);
        struct tm *t = localtime(&now);
        InternTime *clock = parameter;
        clock->h = t->tm_hour; clock->m = t->tm_min; clock->s = t->tm_sec;
        clock->d = t->tm_mday; clock->mo = t->tm_mon + 1; clock->y = t->tm_year % 100;
        return OK;
    }
    case 61: case 63: case 66:                    /* delete the history, the assignments, the action codes */
        device_file(to, sizeof to, lists[(command - 61) / 2]);
        fclose(fopen(to, "w"));
        return OK;
    case 62: case 64: case 67:                    /* hand them over to the PC's file */
        device_file(from, sizeof from, lists[(command - 62) / 2]);
        pc_file(to, sizeof to, parameter);
        return copy(from, to);
    case 65: case 68:                             /* take the assignments, the action codes from the PC's file */
        pc_file(from, sizeof from, parameter);
        device_file(to, sizeof to, lists[(command - 63) / 2]);
        return copy(from, to);
    case 82: {
        TransferMsg *msg = parameter;
        return answer((const unsigned char *)msg->Msg, msg->Length);
    }
    case 84: {                                    /* the answer, into the buffer the program passes */
        TransferMsg *msg = parameter;
        memcpy(msg->Msg, reply, reply_length);
        msg->Msg[reply_length] = 0;
        msg->Length = reply_length;
        return OK;
    }
    }
    return UNKNOWN_COMMAND;
}
