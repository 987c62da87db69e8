/*
 * ftd2xx.c - stand-in for FTDI's D2XX USB driver (FTD2XX.DLL) and for the carillon
 * bell controller ("the unit") that sits behind it. Neither exists on this machine;
 * Mono maps FTD2XX.DLL to this library through the <dllmap> in MillCom.dll.config.
 *
 * Build (from the repository root):
 *   gcc -shared -fPIC -O2 -o stubs/ftd2xx/libftd2xx.so stubs/ftd2xx/ftd2xx.c
 *
 * Only the FT_ functions MillCom reaches are exported. Handles are 32-bit ints,
 * as in the VB Declares. Each complete command passed to FT_Write is answered at once:
 * the whole reply is queued for FT_GetStatus/FT_Read (Get_Data waits for the full
 * count). Bytes of an incomplete command are kept until the next FT_Write completes it.
 * Two commands take their argument up to the end of the write, because MillCom
 * sends every command in one FT_Write: ESC 'S' sel (play a selection), and ESC 'c',
 * which is relay 3 when alone and "toggle relay n" when a byte n follows.
 *
 * The unit (all replies are computed from this state and the memory image):
 *   - mode 03 normal (status 00 Ready, 01 Menu while a selection is keyed in, 02
 *     Playing until cancelled or MILL_PLAY_SECONDS have passed), 01 flash-slave and
 *     02 slave (status F0). ENQ 'D' answers 'F' in normal and flash-slave mode and 'R'
 *     (running from ROM) in slave mode. Keys (ESC K, normal mode only): digits are
 *     keyed into display line 2, E plays them, C clears them or stops playing, L
 *     deletes one, U/D change the volume (ENQ V), R does nothing; ENQ W is the last key.
 *   - ESC T: sec min hour weekday day month year(00-99), binary, then their sum mod 256
 *     (NAK 7 on a bad sum, NAK 10 on a value out of range); the display shows the clock.
 *   - memory: flash banks 0-255 of 64 KiB plus the system bank (ESC 6 255; ESC 7 255
 *     is flash bank 255). Writes and erases need a slave mode (else NAK 11); a block
 *     with a bad checksum or no ETX gets NAK 7; unknown commands NAK 10; a selection
 *     that does not exist NAK 14. Writes simply overwrite (no flash bit rules).
 *   - the library text (ENQ 'O') is read from the catalog in bank 0 (4 ASCII digits,
 *     record n of 54 bytes, name at n*54-10), the voice byte from configuration byte 0,
 *     the SD FAT option (ENQ 'S') from configuration byte 33, the schedule status
 *     (ENQ 'Y') from system-bank byte 22258; the display (ENQ 'P') shows keyed digits,
 *     the playing selection (user recording titles come from the first user bank), the
 *     clock, volume, relays, concert mode, mute lamps, and in slave mode bank/index.
 *   - the memory lives in an image file mapped shared, so other processes and later
 *     runs see every write. A new image (or one of the wrong size) is filled with FF
 *     and seeded (see seed()). Mode, display, clock and relays live in the process and
 *     start as "normal, ready" whenever FT_ListDevices/FT_Open/FT_OpenEx find that
 *     MILL_IMAGE names another image than the one in use (a fresh unit per image).
 *
 * Environment (read again by every FT_ListDevices, FT_Open and FT_OpenEx):
 *   MILL_IMAGE    memory image file              default ./ftd2xx-unit.img
 *   MILL_SERIAL   USB serial, 8 chars            default 12345678
 *   MILL_MODEL    model, 4 chars (ENQ 'M' sends "CU-" + model, 7 chars)  default 2201
 *   MILL_REV      firmware revision MMYY         default 0712
 *   MILL_LAYOUT   17 bank numbers, comma separated, in this order:
 *                 PBeg,PEnd,UBeg,UEnd,SDBeg,SDEnd,ASch,WSch,Seasn,USeasn,UGrp,UOpts,
 *                 UMidiBeg,UMidiEnd,ULib,CBeg,CEnd
 *                 default 1,60,80,127,128,135,62,63,64,65,66,67,68,71,72,73,76
 *                 (configuration block: bank PEnd+1, index FF00, 34 bytes)
 *   MILL_LIBRARY  library name seeded into a new image, 8 chars   default STDLIB01
 *   MILL_VOICE    voice byte seeded into a new image, hex          default 03
 *   MILL_LABELS   function-key labels for ENQ '2' (48 chars, 24 for non-22 models)
 *                 default "Toll  Chime Peal  Hymn  Carol Angel Swing Quiet "
 *   MILL_PLAY_SECONDS  how long a selection plays before the unit is Ready again;
 *                 0 = until cancelled (then Wait_Device_Ready-style loops wait for ever
 *                 while something plays)                        default 30
 *   MILL_TRACE    if set, every command and reply is logged in hex on stderr
 */
#include <ctype.h>
#include <fcntl.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/mman.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>

#define EXPORT __attribute__((visibility("default")))

enum { FT_OK, FT_INVALID_HANDLE, FT_DEVICE_NOT_FOUND, FT_DEVICE_NOT_OPENED, FT_IO_ERROR,
       FT_INSUFFICIENT_RESOURCES, FT_INVALID_PARAMETER, FT_EEPROM_NOT_PROGRAMMED = 15 };
#define FT_LIST_NUMBER_ONLY 0x80000000u
#define FT_LIST_BY_INDEX    0x40000000u
#define FT_OPEN_BY_SERIAL   1

#define ENQ 0x05
#define ACK 0x06
#define ESC 0x1B
#define NAK 0x15
#define ETX 0x03

#define BANK    65536
#define SYSBANK 256                      /* memory index of the system bank */
#define MEMSIZE ((size_t)(SYSBANK + 1) * BANK)

/* unit error codes (NAK), as MillCom names them */
enum { E_CHECKSUM = 7, E_INVALID = 10, E_MODE = 11, E_NOTFOUND = 14 };

enum { PBEG, PEND, UBEG, UEND, SDBEG, SDEND, ASCH, WSCH, SEASN, USEASN, UGRP, UOPTS,
       UMIDIB, UMIDIE, ULIB, CBEG, CEND, NLAYOUT };

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static int trace;
static char serial[17], model[5], rev[5], library[9], labels[49];
static int voice, playsecs, lay[NLAYOUT];
static unsigned char *mem;               /* MEMSIZE bytes, mapped from the image */

static int handle;                       /* 0 = closed */
static int generation = 0x4D00;
static unsigned char inb[1024];          /* command bytes not yet complete */
static int inn;
static unsigned char rxq[8192];          /* reply bytes waiting for FT_Read */
static int rxn;

static struct {
    int mode;                            /* 1 flash-slave, 2 slave, 3 normal */
    int bank, index;                     /* bank 0-255 or SYSBANK; index 0-FFFF */
    char entry[5]; int nentry;           /* digits keyed in (Menu) */
    char sel[8]; int playing; time_t played;
    int volume, lastkey, concert, mute_in, mute_out, relays;
    char msg[2][21]; int msgon[2], msgline, msgpos;
    time_t clockset, clockbase;          /* clockbase 0: the host clock is shown */
} u;

static struct {                          /* the USB chip's EEPROM, kept in the process */
    int programmed, vid, pid, power;
    char manuf[33], manufid[17], descr[65], serial[17];
} ee;

/* ---------------------------------------------------------------- configuration */

static void env_text(const char *name, const char *def, char *out, int len)
{
    const char *v = getenv(name);
    if (!v || !*v) v = def;
    snprintf(out, len + 1, "%-*.*s", len, len, v);     /* exactly len chars */
}

static unsigned char *at(int bank, int index) { return mem + (size_t)bank * BANK + (index & 0xFFFF); }

static void put_text(int bank, int index, const char *s)
{
    while (*s) *at(bank, index++) = (unsigned char)*s++;
}

/* What a new unit holds: a library catalog, its configuration block and a few user recordings.
   It passes no licence or technician gate. */
static void seed(void)
{
    static const char *titles[] = { "Welcome Peal", "Christmas Medley", "Evening Hymn" };
    static const unsigned char cells[] = { 0xE4, 0x84, 0xE4 };   /* season nibble, bit 2 = kept */
    /* title catalog after the two header records: number, type, 6 flags, title in two 20-char
       halves; then the library's own records, each starting with blanks */
    static const char *catalog[] = { "0012CA000000Westminster         Quarters", "0007FB000000Toll",
        "0030EE000000Amazing Grace", "            Standard bell library", "            (c) bell maker",
        "", "            library notes" };
    char row[55];
    unsigned char *c = at(lay[PEND] + 1, 0xFF00);
    char rec[41];
    int i;

    memset(mem, 0xFF, MEMSIZE);
    put_text(0, 0, "0002");                           /* catalog: library record 2 */
    snprintf(rec, sizeof rec, "%-32.32s%-8.8s", "Standard bell library", library);
    put_text(0, 2 * 54 - 42, rec);                    /* name lands at 2*54-10 = 98 */
    for (i = 0; i < 7; i++) {
        snprintf(row, sizeof row, "%-54.54s", catalog[i]);
        put_text(0, 108 + i * 54, row);
    }

    memset(c, 0, 34);                                 /* configuration block */
    c[0] = (unsigned char)voice;                      /* voice byte */
    c[3] = 0;                                         /* dial option: yes */
    c[4] = 0x01;                                      /* tower option installed, toll 1 */
    c[5] = 10;                                        /* toll rate */
    c[18] = 120;                                      /* bell coast delay */
    c[19] = 0xFF;                                     /* no swing motors */
    c[33] = '5';                                      /* SD FAT option */

    for (i = 0; i < 3; i++) {                         /* first user bank: 3 recordings */
        unsigned char *cell = at(lay[UBEG], i * 5);
        char t[21];
        cell[0] = cells[i]; memset(cell + 1, 0, 4);
        snprintf(t, sizeof t, "%-20.20s", titles[i]);
        put_text(lay[UBEG], 10240 + i * 20, t);
    }
    *at(SYSBANK, 32738) = 0;                          /* cold-boot flag */
    *at(SYSBANK, 16460) = 0;                          /* season selection */
    *at(SYSBANK, 22258) = 0;                          /* schedule status: none */
}

/* Reads the environment again and maps MILL_IMAGE. A different image means a different
   unit: its state starts afresh and an open handle becomes invalid. The same image keeps
   the state, so a close and reopen (as Get_Data does after an error) changes nothing. */
static int unit_load(void)
{
    static char path_now[4096];
    char was[sizeof serial];
    const char *path, *v;
    struct stat st;
    int fd, fresh, i;

    trace = getenv("MILL_TRACE") != NULL;
    strcpy(was, serial);
    env_text("MILL_SERIAL", "12345678", serial, 8);
    for (i = 8; i > 0 && serial[i - 1] == ' '; i--) serial[i - 1] = 0;
    env_text("MILL_MODEL", "2201", model, 4);
    env_text("MILL_REV", "0712", rev, 4);
    env_text("MILL_LIBRARY", "STDLIB01", library, 8);
    env_text("MILL_LABELS", "Toll  Chime Peal  Hymn  Carol Angel Swing Quiet ", labels, 48);
    v = getenv("MILL_PLAY_SECONDS");
    playsecs = v && *v ? atoi(v) : 30;
    v = getenv("MILL_VOICE");
    voice = v && *v ? (int)strtol(v, NULL, 16) & 0xFF : 0x03;
    v = getenv("MILL_LAYOUT");
    if (!v || !*v) v = "1,60,80,127,128,135,62,63,64,65,66,67,68,71,72,73,76";
    for (i = 0; i < NLAYOUT; i++) {
        char *end;
        lay[i] = (int)strtol(v, &end, 10) & 0xFF;
        v = *end == ',' ? end + 1 : end;
    }

    if (strcmp(was, serial) != 0) strcpy(ee.serial, serial);

    path = getenv("MILL_IMAGE");
    if (!path || !*path) path = "ftd2xx-unit.img";
    if (mem && strcmp(path, path_now) == 0) return 1;
    if (mem) { msync(mem, MEMSIZE, MS_SYNC); munmap(mem, MEMSIZE); mem = NULL; }
    handle = 0;
    snprintf(path_now, sizeof path_now, "%s", path);
    fd = open(path, O_RDWR | O_CREAT, 0644);
    if (fd < 0 || fstat(fd, &st) != 0) { perror(path); return 0; }
    fresh = (size_t)st.st_size != MEMSIZE;
    if (fresh && ftruncate(fd, MEMSIZE) != 0) { perror(path); close(fd); return 0; }
    mem = mmap(NULL, MEMSIZE, PROT_READ | PROT_WRITE, MAP_SHARED, fd, 0);
    close(fd);
    if (mem == MAP_FAILED) { perror(path); mem = NULL; return 0; }
    if (fresh) { seed(); msync(mem, MEMSIZE, MS_SYNC); }

    memset(&u, 0, sizeof u);
    u.mode = 3; u.volume = 5;
    ee.programmed = 1; ee.vid = 0x0403; ee.pid = 0x6001; ee.power = 90;
    strcpy(ee.manuf, "FTDI"); strcpy(ee.manufid, "FT");
    strcpy(ee.descr, "Carillon controller"); strcpy(ee.serial, serial);
    return 1;
}

/* ---------------------------------------------------------------- unit state */

static int status_byte(void)
{
    if (u.mode != 3) return 0xF0;
    if (u.playing) return 0x02;
    return u.nentry ? 0x01 : 0x00;
}

static int is_22(void) { return model[0] == '2' && model[1] == '2'; }

static void put(int b) { if (rxn < (int)sizeof rxq) rxq[rxn++] = (unsigned char)b; }
static void ack(void) { put(ACK); put(status_byte()); }
static void nak(int code) { put(NAK); put(code); }
static void enq(int cmd) { put(ENQ); put(cmd); }

/* User recording 8000+n exists when slot n of the first user bank is in use and kept. */
static const unsigned char *user_slot(const char *sel)
{
    long n = strtol(sel, NULL, 10);
    const unsigned char *cell;
    if (strlen(sel) != 4 || n < 8000 || n > 8999) return NULL;
    cell = at(lay[UBEG], (int)(n - 8000) * 5);
    return cell[0] != 0xFF && (cell[0] & 4) ? at(lay[UBEG], 10240 + (int)(n - 8000) * 20) : NULL;
}

/* Returns 0 when the selection starts playing, else the NAK code. */
static int play(const char *sel)
{
    size_t i, n = strlen(sel);
    if (u.mode != 3) return E_MODE;
    if (n == 0 || n >= sizeof u.sel) return E_NOTFOUND;
    for (i = 0; i < n; i++) if (!isdigit((unsigned char)sel[i])) return E_NOTFOUND;
    if (atol(sel) == 0 || (sel[0] == '8' && n == 4 && !user_slot(sel))) return E_NOTFOUND;
    strcpy(u.sel, sel);
    u.playing = 1; u.played = time(NULL); u.nentry = 0;
    return 0;
}

static void cancel(void) { u.playing = 0; u.nentry = 0; u.msgon[0] = u.msgon[1] = 0; }

static int key(int k)
{
    if (u.mode != 3) return E_MODE;
    u.lastkey = k;
    u.msgon[0] = u.msgon[1] = 0;
    if (isdigit(k)) {
        if (!u.playing && u.nentry < 4) u.entry[u.nentry++] = (char)k;
        return 0;
    }
    switch (k) {
    case 'C': if (u.nentry) u.nentry = 0; else u.playing = 0; break;
    case 'L': if (u.nentry) u.nentry--; break;
    case 'E':
        if (u.nentry) {
            u.entry[u.nentry] = 0;
            if (play(u.entry)) {
                u.nentry = 0; u.msgon[1] = 1;
                snprintf(u.msg[1], 21, "%-20s", "Selection not found");
            }
        }
        break;
    case 'U': if (u.volume < 15) u.volume++; break;
    case 'D': if (u.volume > 0) u.volume--; break;
    case 'R': break;
    default: return E_INVALID;
    }
    return 0;
}

/* ESC T (layout in the header): returns 0 or the NAK code. */
static int set_clock(const unsigned char *b)
{
    struct tm t;
    int i, sum = 0;
    for (i = 0; i < 7; i++) sum += b[i];
    if ((sum & 0xFF) != b[7]) return E_CHECKSUM;
    if (b[0] > 59 || b[1] > 59 || b[2] > 23 || b[4] < 1 || b[4] > 31 || b[5] < 1 || b[5] > 12 || b[6] > 99)
        return E_INVALID;
    memset(&t, 0, sizeof t);
    t.tm_sec = b[0]; t.tm_min = b[1]; t.tm_hour = b[2];
    t.tm_mday = b[4]; t.tm_mon = b[5] - 1; t.tm_year = 100 + b[6];
    u.clockset = timegm(&t);
    u.clockbase = time(NULL);
    return 0;
}

/* The 46+n byte 'P' reply: 40 characters, flashing count, cursor, flashing characters,
   inside lamp, outside lamp (1 = off; a lamp is lit while its speakers are not muted). */
static void display(void)
{
    char l[2][64], relays[11];
    int i, cursor = 0, nflash = 0;
    time_t now = time(NULL), shown;
    struct tm t;

    if (u.mode != 3) {
        snprintf(l[0], sizeof l[0], "%-20s", u.mode == 1 ? "  Flash slave mode" : "     Slave mode");
        snprintf(l[1], sizeof l[1], "Bank %3d  Index %04X", u.bank == SYSBANK ? 255 : u.bank, u.index);
    } else if (u.nentry) {
        snprintf(l[0], sizeof l[0], "%-20s", "Enter selection:");
        snprintf(l[1], sizeof l[1], "%-20.*s", u.nentry, u.entry);
        cursor = 0x40 + u.nentry;                     /* line 2 is LCD address 40h + column */
        nflash = u.nentry < 4;
    } else if (u.playing) {
        const unsigned char *title = user_slot(u.sel);
        long s = (long)(now - u.played);
        if (title && title[0] != 0xFF) {
            for (i = 0; i < 20; i++) l[0][i] = isprint(title[i]) ? (char)title[i] : ' ';
            l[0][20] = 0;
        } else if (title) snprintf(l[0], sizeof l[0], "%-20s", "Untitled");
        else snprintf(l[0], sizeof l[0], "Selection %-10s", u.sel);
        snprintf(l[1], sizeof l[1], "    Playing %3ld:%02ld  ", s / 60 % 1000, s % 60);
    } else {
        shown = u.clockbase ? u.clockset + (now - u.clockbase) : now;
        if (u.clockbase) gmtime_r(&shown, &t); else localtime_r(&shown, &t);
        snprintf(l[0], sizeof l[0], "%-8s %02d:%02d %02d/%02d", u.concert ? "Concert" : "Ready",
                 t.tm_hour, t.tm_min, t.tm_mday, t.tm_mon + 1);
        for (i = 0; i < 10; i++)
            relays[i] = u.relays & (1 << i) ? (i < 8 ? (char)('1' + i) : i == 8 ? 'P' : 'I') : '-';
        relays[10] = 0;
        snprintf(l[1], sizeof l[1], "Vol %2d  %s  ", u.volume, relays);
    }
    for (i = 0; i < 2; i++) if (u.mode == 3 && u.msgon[i]) memcpy(l[i], u.msg[i], 21);

    enq('P');
    for (i = 0; i < 40; i++) put(l[i / 20][i % 20]);
    put(nflash); put(cursor);
    if (nflash) put('_');
    put(u.mute_in ? 1 : 0); put(u.mute_out ? 1 : 0);
}

/* ENQ 'O': 40 library characters (name at 32-39) and the voice byte. */
static void library_reply(void)
{
    int cat = 0, bank = 0, start, i, m = atoi(model);
    const unsigned char *c = at(0, 0);
    for (i = 0; i < 4 && isdigit(c[i]); i++) cat = cat * 10 + c[i] - '0';
    if (is_22() && (m < 2209 || m > 2212)) { bank = cat / 1000; cat %= 1000; }
    start = cat * 54 - 42;
    enq('O');
    for (i = 0; i < 40; i++) put(start >= 0 && start + 40 <= BANK ? *at(bank, start + i) : 0xFF);
    put(*at(lay[PEND] + 1, 0xFF00));
}

static int bank_sum(void)
{
    int i, s = 0;
    for (i = 0; i < BANK; i++) s += *at(u.bank, i);
    return s & 0xFF;
}

static void erase_bank(int bank) { memset(at(bank, 0), 0xFF, BANK); }

/* ---------------------------------------------------------------- commands */

/* Length of the complete command at b[0..n), or 0 while more bytes are needed. */
static int cmd_length(const unsigned char *b, int n)
{
    if (b[0] != ENQ && b[0] != ESC) return 1;
    if (n < 2) return 0;
    if (b[0] == ENQ) return b[1] == 0x01 ? 3 : 2;
    switch (b[1]) {
    case '6': case '7': case 'K': case 'N': case 'O': return 3;
    case 'I': return 4;
    case 'T': return 10;
    case 0x01: return n < 3 ? 0 : b[2] + 6;       /* ESC 01 len-1 data cs ETX */
    case 'S': return n < 3 ? 0 : n;               /* selection: rest of the write */
    case 'c': return n;                           /* 2 = relay 3, 3 = relay n */
    default: return 2;
    }
}

static void enq_command(const unsigned char *b)
{
    int i, v;
    switch (b[1]) {
    case 'C': ack(); break;
    case '6': enq('6'); put(u.bank == SYSBANK ? 255 : u.bank); break;
    case 'I': enq('I'); put(u.index >> 8); put(u.index & 0xFF); break;
    case 'A': enq('A'); put(lay[PBEG]); break;
    case 'B': enq('B'); put(lay[PEND]); break;
    case 'E': enq('E'); put(lay[UBEG]); break;
    case 'F': enq('F'); put(lay[UEND]); break;
    case 'M': enq('M'); put('C'); put('U'); put('-'); for (i = 0; i < 4; i++) put(model[i]); break;
    case 'R': enq('R'); for (i = 0; i < 4; i++) put(rev[i]); break;
    case 'D': enq('D'); put(u.mode == 2 ? 'R' : 'F'); break;
    case 'S':
        enq('S'); put(lay[SDBEG]); put(lay[SDEND]);
        put(*at(lay[PEND] + 1, 0xFF00 + 33) == '5' ? '5' : 0);
        break;
    case 'T': enq('T'); for (i = ASCH; i <= CEND; i++) put(lay[i]); break;
    case 'O': library_reply(); break;
    case 'P': display(); break;
    case '1':
        for (i = 0; i < BANK && *at(u.bank, i) == 0xFF; i++) ;
        enq('1'); put(i == BANK ? 0xFF : 0x00);
        break;
    case '2': v = is_22() ? 48 : 24; enq('2'); put(v); for (i = 0; i < v; i++) put(labels[i]); break;
    case '3': enq('3'); put(bank_sum()); break;
    case '7':                                     /* chip (1-4, 0 = system) and its banks */
        enq('7'); put(u.bank == SYSBANK ? 0 : u.bank / 64 + 1); put(u.bank == SYSBANK ? 1 : 64);
        break;
    case '8': ack(); break;                       /* flash test: memory is always good */
    case '9':                                     /* erase the chip holding the bank */
        if (u.mode == 3) { nak(E_MODE); break; }
        if (u.bank == SYSBANK) erase_bank(SYSBANK);
        else for (i = u.bank / 64 * 64; i < u.bank / 64 * 64 + 64; i++) erase_bank(i);
        ack();
        break;
    case 'U': enq('U'); put(u.mode); break;
    case 'V': enq('V'); put(u.volume); break;
    case 'W': enq('W'); put(u.lastkey); break;
    case 'X': enq('X'); put(u.concert); break;
    case 'Y': enq('Y'); put(*at(SYSBANK, 22258)); break;
    case 'N': u.mute_in = 1; ack(); break;
    case 'Q': u.mute_out = 1; ack(); break;
    case '4': u.mute_in = 0; ack(); break;
    case '5': u.mute_out = 0; ack(); break;
    case 0x01: {                                  /* block read: 05 01 len data cs 03 */
        int len = b[2] ? b[2] : 256, sum = 0;
        enq(0x01); put(b[2]);
        for (i = 0; i < len; i++) { v = *at(u.bank, u.index); sum += v; put(v); u.index = (u.index + 1) & 0xFFFF; }
        put(sum & 0xFF); put(ETX);
        break;
    }
    default: nak(E_INVALID);
    }
}

static void esc_command(const unsigned char *b, int n)
{
    int i, len, sum = 0, code;
    char sel[16];
    switch (b[1]) {
    case '6': u.bank = b[2] == 255 ? SYSBANK : b[2]; u.index = 0; ack(); break;
    case '7': u.bank = b[2]; u.index = 0; ack(); break;
    case 'I': u.index = b[2] << 8 | b[3]; ack(); break;
    case '0':
        if (u.mode == 3) { nak(E_MODE); break; }
        erase_bank(u.bank); ack();
        break;
    case 0x01:                                    /* block write */
        len = b[2] + 1;
        for (i = 0; i < len; i++) sum += b[3 + i];
        if (b[3 + len + 1] != ETX || (sum & 0xFF) != b[3 + len]) { nak(E_CHECKSUM); break; }
        if (u.mode == 3) { nak(E_MODE); break; }
        for (i = 0; i < len; i++) { *at(u.bank, u.index) = b[3 + i]; u.index = (u.index + 1) & 0xFFFF; }
        msync(at(u.bank, 0), BANK, MS_ASYNC);
        ack();
        break;
    case 'T': if ((code = set_clock(b + 2))) nak(code); else ack(); break;
    case 'S':                                     /* a selection starting "79" gets no reply */
        len = n - 2 < (int)sizeof sel - 1 ? n - 2 : (int)sizeof sel - 1;
        memcpy(sel, b + 2, len); sel[len] = 0;
        code = play(sel);
        if (strncmp(sel, "79", 2) != 0) { if (code) nak(code); else ack(); }
        break;
    case 'X': cancel(); ack(); break;
    case 'K': if ((code = key(b[2]))) nak(code); else ack(); break;
    case 'N':                                     /* display control: pick a line, clear it */
        u.msgline = (b[2] == '2' || b[2] == 2 || b[2] == 0xC0) ? 1 : 0;
        u.msgpos = 0; u.msgon[u.msgline] = 1;
        memset(u.msg[u.msgline], ' ', 20); u.msg[u.msgline][20] = 0;
        ack();
        break;
    case 'O': u.msg[u.msgline][u.msgpos] = (char)b[2]; u.msgpos = (u.msgpos + 1) % 20; ack(); break;
    case 'L': u.concert = 1; ack(); break;
    case 'M': u.concert = 0; ack(); break;
    case 'c':
        if (n == 2) { u.relays ^= 1 << 2; ack(); }
        else if (b[2] >= 1 && b[2] <= 10) { u.relays ^= 1 << (b[2] - 1); ack(); }
        else nak(E_INVALID);
        break;
    default:
        if (b[1] >= 'a' && b[1] <= 'j') { u.relays ^= 1 << (b[1] - 'a'); ack(); }
        else nak(E_INVALID);
    }
}

static void hexdump(const char *tag, const unsigned char *b, int n)
{
    int i;
    fprintf(stderr, "%s", tag);
    for (i = 0; i < n && i < 24; i++) fprintf(stderr, " %02X", b[i]);
    fprintf(stderr, n > 24 ? " ... (%d bytes)\n" : "\n", n);
}

static void execute(const unsigned char *b, int n)
{
    int before = rxn;
    if (u.playing && playsecs > 0 && time(NULL) - u.played >= playsecs) u.playing = 0;
    switch (b[0]) {
    case 0x01: case 0x02: case 0x03:              /* mode bytes */
        u.mode = b[0];
        if (u.mode != 3) { u.playing = 0; u.nentry = 0; }
        ack();
        break;
    case ENQ: enq_command(b); break;
    case ESC: esc_command(b, n); break;
    default: nak(E_INVALID);
    }
    if (trace) { hexdump("unit <", b, n); hexdump("unit >", rxq + before, rxn - before); }
}

/* ---------------------------------------------------------------- D2XX functions */

#define CHECK_HANDLE(h) do { if (!handle || (h) != handle) { pthread_mutex_unlock(&lock); return FT_INVALID_HANDLE; } } while (0)

/* Number only: arg1 is an int*. By index: arg1 is the index by value, arg2 the buffer. */
EXPORT int FT_ListDevices(void *arg1, void *arg2, unsigned flags)
{
    int r = FT_OK;
    pthread_mutex_lock(&lock);
    if (!unit_load()) r = FT_DEVICE_NOT_FOUND;
    else if (flags & FT_LIST_NUMBER_ONLY) { if (arg1) *(int *)arg1 = 1; }
    else if ((flags & FT_LIST_BY_INDEX) && (flags & 3) == FT_OPEN_BY_SERIAL && arg2) {
        char *buf = arg2;
        size_t room = strlen(buf), len = strlen(ee.serial);
        if ((int)(intptr_t)arg1 != 0) r = FT_DEVICE_NOT_FOUND;
        else {                                    /* fill the caller's buffer, no further */
            if (room == 0 || room > 16) room = 16;
            memcpy(buf, ee.serial, len < room ? len : room);
            if (len < room) buf[len] = 0;
        }
    } else r = FT_INVALID_PARAMETER;
    pthread_mutex_unlock(&lock);
    return r;
}

/* An open while the unit is open takes it over (the earlier handle becomes invalid), so
   a test that forgets Close_Device does not lock the unit for the next one. */
static int open_unit(int *out)
{
    handle = ++generation;
    inn = rxn = 0;
    *out = handle;
    return FT_OK;
}

EXPORT int FT_Open(int index, int *out)
{
    int r;
    pthread_mutex_lock(&lock);
    r = !out ? FT_INVALID_PARAMETER : !unit_load() ? FT_INSUFFICIENT_RESOURCES
      : index != 0 ? FT_DEVICE_NOT_FOUND : open_unit(out);
    pthread_mutex_unlock(&lock);
    return r;
}

EXPORT int FT_OpenEx(const char *arg, int flags, int *out)
{
    int r;
    pthread_mutex_lock(&lock);
    if (!arg || !out || flags != FT_OPEN_BY_SERIAL) r = FT_INVALID_PARAMETER;
    else if (!unit_load()) r = FT_INSUFFICIENT_RESOURCES;
    else if (strcmp(arg, ee.serial) != 0) r = FT_DEVICE_NOT_FOUND;
    else r = open_unit(out);
    pthread_mutex_unlock(&lock);
    return r;
}

EXPORT int FT_Close(int h)
{
    pthread_mutex_lock(&lock);
    CHECK_HANDLE(h);
    handle = 0;
    msync(mem, MEMSIZE, MS_SYNC);
    pthread_mutex_unlock(&lock);
    return FT_OK;
}

EXPORT int FT_SetTimeouts(int h, int readms, int writems)
{
    (void)readms; (void)writems;
    pthread_mutex_lock(&lock);
    CHECK_HANDLE(h);
    pthread_mutex_unlock(&lock);
    return FT_OK;
}

EXPORT int FT_Write(int h, const unsigned char *buf, int n, int *written)
{
    int len;
    pthread_mutex_lock(&lock);
    CHECK_HANDLE(h);
    if (!buf || n < 0) { pthread_mutex_unlock(&lock); return FT_INVALID_PARAMETER; }
    if (inn + n > (int)sizeof inb) inn = 0;       /* garbage: start afresh */
    memcpy(inb + inn, buf, n);
    inn += n;
    while (inn > 0 && (len = cmd_length(inb, inn)) > 0 && len <= inn) {
        execute(inb, len);
        memmove(inb, inb + len, inn - len);
        inn -= len;
    }
    if (written) *written = n;
    pthread_mutex_unlock(&lock);
    return FT_OK;
}

EXPORT int FT_GetStatus(int h, int *rx, int *tx, int *events)
{
    pthread_mutex_lock(&lock);
    CHECK_HANDLE(h);
    if (rx) *rx = rxn;
    if (tx) *tx = 0;
    if (events) *events = 0;
    pthread_mutex_unlock(&lock);
    return FT_OK;
}

/* Returns what is queued, up to n; nothing more will arrive, so no waiting. */
EXPORT int FT_Read(int h, unsigned char *buf, int n, int *got)
{
    int k;
    pthread_mutex_lock(&lock);
    CHECK_HANDLE(h);
    k = n < rxn ? n : rxn;
    if (k < 0 || (!buf && k)) k = 0;
    if (k) memcpy(buf, rxq, k);
    memmove(rxq, rxq + k, rxn - k);
    rxn -= k;
    if (got) *got = k;
    pthread_mutex_unlock(&lock);
    return FT_OK;
}

/* ---------------------------------------------------------------- EEPROM and port */

typedef struct {                                  /* the part of FT_PROGRAM_DATA used here */
    unsigned Signature1, Signature2, Version;
    unsigned short VendorId, ProductId;
    char *Manufacturer, *ManufacturerId, *Description, *SerialNumber;
    unsigned short MaxPower, PnP, SelfPowered, RemoteWakeup;
} program_data;

static void fill(char *dst, const char *src)      /* into a caller buffer of strlen(dst) */
{
    size_t room = dst ? strlen(dst) : 0, len = strlen(src);
    if (!room) return;
    memset(dst, ' ', room);
    memcpy(dst, src, len < room ? len : room);
    if (len < room) dst[len] = 0;
}

static void take(char *dst, size_t size, const char *src)
{
    if (src) snprintf(dst, size, "%s", src);
}

EXPORT int FT_EE_Read(int h, program_data *d)
{
    pthread_mutex_lock(&lock);
    CHECK_HANDLE(h);
    if (!ee.programmed) { pthread_mutex_unlock(&lock); return FT_EEPROM_NOT_PROGRAMMED; }
    d->VendorId = (unsigned short)ee.vid; d->ProductId = (unsigned short)ee.pid;
    fill(d->Manufacturer, ee.manuf); fill(d->ManufacturerId, ee.manufid);
    fill(d->Description, ee.descr); fill(d->SerialNumber, ee.serial);
    d->MaxPower = (unsigned short)ee.power; d->PnP = 1; d->SelfPowered = 0; d->RemoteWakeup = 0;
    pthread_mutex_unlock(&lock);
    return FT_OK;
}

EXPORT int FT_EE_Program(int h, const program_data *d)
{
    pthread_mutex_lock(&lock);
    CHECK_HANDLE(h);
    ee.programmed = 1; ee.vid = d->VendorId; ee.pid = d->ProductId; ee.power = d->MaxPower;
    take(ee.manuf, sizeof ee.manuf, d->Manufacturer);
    take(ee.manufid, sizeof ee.manufid, d->ManufacturerId);
    take(ee.descr, sizeof ee.descr, d->Description);
    take(ee.serial, sizeof ee.serial, d->SerialNumber);
    pthread_mutex_unlock(&lock);
    return FT_OK;
}

EXPORT int FT_EraseEE(int h)
{
    pthread_mutex_lock(&lock);
    CHECK_HANDLE(h);
    ee.programmed = 0;
    pthread_mutex_unlock(&lock);
    return FT_OK;
}

EXPORT int FT_CyclePort(int h)
{
    pthread_mutex_lock(&lock);
    CHECK_HANDLE(h);
    pthread_mutex_unlock(&lock);
    return FT_OK;
}

EXPORT int FT_Reload(int vid, int pid) { (void)vid; (void)pid; return FT_OK; }
