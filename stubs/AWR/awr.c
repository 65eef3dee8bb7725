/* Stand-in for AWR.DLL, the vendor library of the Agrident AWR stick reader, for 006_BrisaTra's basAgrident under
   Mono (BrisaTra.exe.config maps AWR.DLL here): the functions basAgrident calls. The reader is the folder AWR_DEVICE
   names; its datasets.txt holds the tags it has read, one a line: country code, national ID, day, month. Without the
   folder the reader does not answer. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

typedef struct { int Amount; } AmountOfDataSets;
typedef struct {
    int Tag, Number, Amount, Type;
    unsigned long long ID;
    int Second, Minute, Hour, Day, Month, CountryCode, CodeSpecies, Retagging, Animal;
} DataSet;

enum { OK = 0, NO_RESPONSE = 1002, INVALID_HANDLE = 1004 };

static void datasets(char *path, size_t size)
{
    snprintf(path, size, "%s/datasets.txt", getenv("AWR_DEVICE"));
}

int AWR_InitDevice(int *handle, const char *port, int length, unsigned char address)
{
    const char *device = getenv("AWR_DEVICE");
    (void)port; (void)length; (void)address;
    *handle = device && access(device, F_OK) == 0 ? 1 : 0;
    return *handle ? OK : NO_RESPONSE;
}

int AWR_CloseDevice(int handle)
{
    return handle == 1 ? OK : INVALID_HANDLE;
}

int AWR_clearAllDatasets(int handle)
{
    char path[4096];
    if (handle != 1) return INVALID_HANDLE;
    datasets(path, sizeof path);
    fclose(fopen(path, "w"));
    return OK;
}

/* The n-th dataset (from 1) into set; returns 0 when it is there. */
static int read_dataset(int n, DataSet *set)
{
    char path[4096], line[256];
    int at = 0, found = 0;
    FILE *in;
    datasets(path, sizeof path);
    in = fopen(path, "r");
    if (!in) return 0;
    while (!found && fgets(line, sizeof line, in)) {
        DataSet read;
        memset(&read, 0, sizeof read);
        if (sscanf(line, "%d,%llu,%d,%d", &read.CountryCode, &read.ID, &read.Day, &read.Month) == 4 && ++at == n) {
            read.Tag = read.Animal = 1;
            read.Number = n;
            *set = read;
            found = 1;
        }
    }
    fclose(in);
    return found;
}

int AWR_getAmountOfDatasets(int handle, AmountOfDataSets *amount)
{
    DataSet set;
    if (handle != 1) return INVALID_HANDLE;
    amount->Amount = 0;
    while (read_dataset(amount->Amount + 1, &set)) amount->Amount++;
    return OK;
}

int AWR_readDataset(int handle, int number, DataSet *set)
{
    if (handle != 1) return INVALID_HANDLE;
    return read_dataset(number, set) ? OK : NO_RESPONSE;
}
