/* Stand-in for the card reader drivers the program declares: mwrf32.dll (contactless Mifare
 * reader), mwic_32.dll (SLE4428/SLE4442 contact card reader) and KB_dll.dll (password pad).
 * One card lies on the readers: its Mifare sectors, its 4428 and 4442 memories with their
 * secret codes and error counters, the reader's EEPROM and the pad's next entries are kept in
 * the text file named by MC_CARD_FILE (default /tmp/mc-card.txt). A missing file is a new
 * card as it leaves the factory (keys FFFFFFFFFFFF, secrets FFFF / FFFFFF, memory FF).
 *
 * Strings: the program passes Declare strings, which Mono hands over as UTF-8 and copies back
 * as many bytes as the string had characters. Characters U+0080..U+00FF (Chr(128..255)) stand
 * for the single byte of that value, as on an ANSI code page; a card byte that is no character
 * in UTF-8 reads back as '?'.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <ctype.h>
#include <time.h>
#include <stdint.h>

typedef unsigned char u8;
typedef uint32_t uint32;

static struct card {
    u8 m1[64][16];
    u8 mem28[1024], prot28[128], psc28[2]; int err28;
    u8 mem42[256], prot42[4], psc42[3]; int err42;
    u8 eeprom[256];
    long clock_offset;
    char pad[256], pad2[256];
} C;

/* what the readers hold in this process */
static int rf_dev = -1, ic_dev = -1;
static u8 keys[8][16][6];          /* loaded keys: [mode][sector] */
static int selected, halted, auth_sector = -1;
static uint32_t sel_serial;
static int32_t transfer_value;
static int verified28, verified42;

static const char *card_path(void)
{
    const char *p = getenv("MC_CARD_FILE");
    return (p && *p) ? p : "/tmp/mc-card.txt";
}

static uint32 serial_of(void)
{
    return (uint32)C.m1[0][0] | (uint32)C.m1[0][1] << 8 | (uint32)C.m1[0][2] << 16 | (uint32)C.m1[0][3] << 24;
}

static void factory_card(void)
{
    int i;
    FILE *r;
    uint32 s = (uint32)time(NULL) ^ (uint32)clock();
    memset(&C, 0, sizeof C);
    if ((r = fopen("/dev/urandom", "rb")) != NULL) { if (fread(&s, 4, 1, r) != 1) s ^= 0x5a5a5a5a; fclose(r); }
    for (i = 0; i < 4; i++) C.m1[0][i] = (u8)(s >> (8 * i));
    C.m1[0][4] = C.m1[0][0] ^ C.m1[0][1] ^ C.m1[0][2] ^ C.m1[0][3];
    C.m1[0][5] = 0x08; C.m1[0][6] = 0x04;
    for (i = 3; i < 64; i += 4) {
        static const u8 trailer[16] = {0xFF,0xFF,0xFF,0xFF,0xFF,0xFF,0xFF,0x07,0x80,0x69,0xFF,0xFF,0xFF,0xFF,0xFF,0xFF};
        memcpy(C.m1[i], trailer, 16);
    }
    memset(C.mem28, 0xFF, sizeof C.mem28); memset(C.psc28, 0xFF, 2); C.err28 = 8;
    memset(C.mem42, 0xFF, sizeof C.mem42); memset(C.psc42, 0xFF, 3); C.err42 = 3;
    memset(C.prot42, 0xFF, sizeof C.prot42);
    memset(C.eeprom, 0xFF, sizeof C.eeprom);
}

static int hexval(int c)
{
    if (c >= '0' && c <= '9') return c - '0';
    c = toupper(c);
    return (c >= 'A' && c <= 'F') ? c - 'A' + 10 : -1;
}

static int unhex(const char *s, u8 *out, size_t n)
{
    size_t i;
    for (i = 0; i < n; i++) {
        int h = hexval((u8)s[2 * i]), l = h < 0 ? -1 : hexval((u8)s[2 * i + 1]);
        if (h < 0 || l < 0) return -1;
        out[i] = (u8)(h << 4 | l);
    }
    return 0;
}

static void puthex(FILE *f, const char *name, const u8 *p, size_t n)
{
    size_t i;
    fprintf(f, "%s=", name);
    for (i = 0; i < n; i++) fprintf(f, "%02X", p[i]);
    fputc('\n', f);
}

static void save(void)
{
    char tmp[4096];
    int i;
    FILE *f;
    snprintf(tmp, sizeof tmp, "%s.new", card_path());
    if ((f = fopen(tmp, "w")) == NULL) return;
    fprintf(f, "# card on the reader stand-in; pad/pad2 are the password pad's next entries\n");
    for (i = 0; i < 64; i++) { char n[16]; snprintf(n, sizeof n, "m1.%02d", i); puthex(f, n, C.m1[i], 16); }
    puthex(f, "mem4428", C.mem28, sizeof C.mem28); puthex(f, "prot4428", C.prot28, sizeof C.prot28);
    puthex(f, "psc4428", C.psc28, 2); fprintf(f, "err4428=%d\n", C.err28);
    puthex(f, "mem4442", C.mem42, sizeof C.mem42); puthex(f, "prot4442", C.prot42, sizeof C.prot42);
    puthex(f, "psc4442", C.psc42, 3); fprintf(f, "err4442=%d\n", C.err42);
    puthex(f, "eeprom", C.eeprom, sizeof C.eeprom);
    fprintf(f, "clock_offset=%ld\npad=%s\npad2=%s\n", C.clock_offset, C.pad, C.pad2);
    fclose(f);
    rename(tmp, card_path());
}

/* Another card laid on the readers ends what was selected, authenticated or verified. */
static void same_card(void)
{
    static char path[4096];
    static uint32 serial;
    if (strcmp(path, card_path()) == 0 && serial == serial_of()) return;
    snprintf(path, sizeof path, "%s", card_path());
    serial = serial_of();
    selected = halted = 0; auth_sector = -1;
    verified28 = verified42 = 0;
}

/* Reads the card file; a card not there yet is made new and written. */
static void load(void)
{
    static char line[8192];
    FILE *f = fopen(card_path(), "r");
    factory_card();
    if (f == NULL) { save(); same_card(); return; }
    while (fgets(line, sizeof line, f)) {
        char *v = strchr(line, '='), *e;
        int n;
        if (line[0] == '#' || v == NULL) continue;
        *v++ = 0;
        e = v + strlen(v);
        while (e > v && (e[-1] == '\n' || e[-1] == '\r')) *--e = 0;
        if (sscanf(line, "m1.%d", &n) == 1 && n >= 0 && n < 64) unhex(v, C.m1[n], 16);
        else if (!strcmp(line, "mem4428")) unhex(v, C.mem28, sizeof C.mem28);
        else if (!strcmp(line, "prot4428")) unhex(v, C.prot28, sizeof C.prot28);
        else if (!strcmp(line, "psc4428")) unhex(v, C.psc28, 2);
        else if (!strcmp(line, "err4428")) C.err28 = atoi(v);
        else if (!strcmp(line, "mem4442")) unhex(v, C.mem42, sizeof C.mem42);
        else if (!strcmp(line, "prot4442")) unhex(v, C.prot42, sizeof C.prot42);
        else if (!strcmp(line, "psc4442")) unhex(v, C.psc42, 3);
        else if (!strcmp(line, "err4442")) C.err42 = atoi(v);
        else if (!strcmp(line, "eeprom")) unhex(v, C.eeprom, sizeof C.eeprom);
        else if (!strcmp(line, "clock_offset")) C.clock_offset = atol(v);
        else if (!strcmp(line, "pad")) snprintf(C.pad, sizeof C.pad, "%s", v);
        else if (!strcmp(line, "pad2")) snprintf(C.pad2, sizeof C.pad2, "%s", v);
    }
    fclose(f);
    same_card();
}

/* How many characters (UTF-16 units) the program's string had: Mono copies that many bytes
 * of the buffer back into the string after the call. */
static size_t chars_of(const char *s)
{
    const u8 *p = (const u8 *)s;
    size_t n = 0;
    for (; *p; p++)
        if ((*p & 0xC0) != 0x80) n += *p >= 0xF0 ? 2 : 1;
    return n;
}

/* After reading a string the program passed in, its first chars_of bytes are made plain ASCII
 * ('?' for any other character), so that copying them back cannot cut a UTF-8 sequence. */
static void settle(char *s)
{
    u8 *p = (u8 *)s, *w = (u8 *)s;
    size_t n = chars_of(s), i;
    for (i = 0; i < n && *p; i++) {
        if (*p < 0x80) { *w++ = *p++; continue; }
        *w++ = '?';
        if (*p >= 0xF0 && i + 1 < n) { *w++ = '?'; i++; }
        do p++; while ((*p & 0xC0) == 0x80);
    }
}

/* program string (UTF-8) -> card bytes; returns the count, at most max */
static size_t in_bytes(const char *s, u8 *out, size_t max)
{
    const u8 *p = (const u8 *)s;
    size_t n = 0;
    while (*p && n < max) {
        if (p[0] >= 0xC2 && p[0] <= 0xC3 && (p[1] & 0xC0) == 0x80) {
            out[n++] = (u8)((p[0] & 0x1F) << 6 | (p[1] & 0x3F));
            p += 2;
        } else out[n++] = *p++;
    }
    return n;
}

/* Every string the program passes in is read through take: a copy to work on, while the
 * program's buffer is settled at once, whatever the call then answers. */
static const char *take(char *s)
{
    static char held[4][8192];
    static int next;
    char *h = held[next++ % 4];
    snprintf(h, sizeof held[0], "%s", s);
    settle(s);
    return h;
}

/* card bytes -> program buffer (what Mono copies back: as many bytes as it had characters) */
static void out_bytes(const u8 *b, size_t n, char *buf)
{
    size_t room = chars_of(buf), i = 0, k;
    while (i < n && i < room) {
        size_t len = b[i] < 0x80 ? 1 : (b[i] & 0xE0) == 0xC0 ? 2 : (b[i] & 0xF0) == 0xE0 ? 3 : (b[i] & 0xF8) == 0xF0 ? 4 : 0;
        int ok = len > 0 && i + len <= n && i + len <= room && !(len == 2 && b[i] < 0xC2);
        for (k = 1; ok && k < len; k++) ok = (b[i + k] & 0xC0) == 0x80;
        if (!ok) { buf[i++] = '?'; continue; }
        memcpy(buf + i, b + i, len);
        i += len;
    }
}

/* ------------------------------------------------------------------ Mifare reader */

#define RF_OK(h) ((h) == rf_dev && rf_dev > 0)

int rf_init(int port, int baud)
{
    if (port < 0 || baud <= 0) return -1;
    rf_dev = 100 + (port & 0xFF);
    selected = 0; halted = 0; auth_sector = -1;
    return rf_dev;
}

short rf_exit(int icdev)
{
    if (!RF_OK(icdev)) return -1;
    rf_dev = -1; selected = 0; halted = 0; auth_sector = -1;
    return 0;
}

int rf_config(int icdev, int mode, int baud) { return RF_OK(icdev) && baud > 0 ? 0 : 1; }
int rf_beep(int icdev, int time1) { return RF_OK(icdev) && time1 >= 0 ? 0 : 1; }

short rf_reset(short icdev, int msec)
{
    if (!RF_OK(icdev) || msec < 0) return 1;
    selected = 0; halted = 0; auth_sector = -1;
    return 0;
}

/* request: mode 0 wakes only cards not halted, mode 1 all; atr_type gets nothing here */
int rf_request(int icdev, int mode, int atr_type)
{
    if (!RF_OK(icdev)) return 1;
    load();
    if (halted && mode == 0) return 1;
    halted = 0;
    return 0;
}

int rf_anticoll(int icdev, int Bcnt, int Snr) { return rf_request(icdev, 1, 0); }

int rf_select(int icdev, int Snr, int Size)
{
    if (!RF_OK(icdev)) return 1;
    load();
    selected = 1; sel_serial = serial_of(); auth_sector = -1;
    return 0;
}

short rf_card(short icdev, short mode, int *Snr)
{
    if (rf_request(icdev, mode, 0) != 0) return 1;
    rf_select(icdev, 0, 0);
    *Snr = (int)sel_serial;
    return 0;
}

int rf_halt(int icdev)
{
    if (!RF_OK(icdev) || !selected) return 1;
    selected = 0; halted = 1; auth_sector = -1;
    return 0;
}

short rf_load_key(short icdev, short mode, short secnr, u8 *nkey)
{
    if (!RF_OK(icdev) || mode < 0 || mode > 6 || mode == 3 || secnr < 0 || secnr > 15) return 1;
    memcpy(keys[mode][secnr], nkey, 6);
    return 0;
}

int rf_load_key_hex(int icdev, int mode, int secnr, char *nkey_in)
{
    const char *nkey = take(nkey_in);
    u8 k[6];
    if (strlen(nkey) < 12 || unhex(nkey, k, 6) != 0) return 1;
    return rf_load_key((short)icdev, (short)mode, (short)secnr, k);
}

/* checks the loaded key of mode (0-2 key A, 4-6 key B) against the sector trailer */
static int authenticate(int icdev, int mode, int keynr, int secnr)
{
    const u8 *t;
    if (!RF_OK(icdev) || secnr < 0 || secnr > 15 || keynr < 0 || keynr > 6) return 1;
    load();
    if (!selected) return 1;
    t = C.m1[secnr * 4 + 3];
    if (memcmp(keys[keynr][secnr], mode < 4 ? t : t + 10, 6) != 0) {
        selected = 0; auth_sector = -1;   /* a failed authentication drops the card */
        return 4;
    }
    auth_sector = secnr;
    return 0;
}

short rf_authentication(short icdev, short mode, int scenr) { return (short)authenticate(icdev, mode, mode, scenr); }
int rf_authentication_2(int icdev, int mode, int keynr, int Adr) { return authenticate(icdev, mode, mode < 4 ? keynr : keynr + 4, Adr / 4); }

static int may_touch(int icdev, int Adr)
{
    if (!RF_OK(icdev) || Adr < 0 || Adr > 63) return 1;
    load();
    if (!selected || auth_sector != Adr / 4) return 1;
    return 0;
}

int rf_read(short icdev, short Adr, u8 *sdata)
{
    if (may_touch(icdev, Adr)) return 1;
    memcpy(sdata, C.m1[Adr], 16);
    if (Adr % 4 == 3) memset(sdata, 0, 6);   /* key A never reads back */
    return 0;
}

short rf_write(short icdev, short Adr, const u8 *sdata)
{
    if (may_touch(icdev, Adr) || Adr == 0) return 1;
    memcpy(C.m1[Adr], sdata, 16);
    save();
    return 0;
}

static void tohex(const u8 *b, size_t n, char *out)
{
    size_t i;
    for (i = 0; i < n; i++) sprintf(out + 2 * i, "%02X", b[i]);
}

int rf_read_hex(int icdev, int Adr, char *sdata)
{
    u8 b[16];
    char h[33];
    int st = rf_read((short)icdev, (short)Adr, b);
    if (st) return st;
    tohex(b, 16, h);
    out_bytes((const u8 *)h, 32, sdata);
    return 0;
}

int rf_write_hex(int icdev, int Adr, char *sdata_in)
{
    const char *sdata = take(sdata_in);
    u8 b[16];
    if (strlen(sdata) < 32 || unhex(sdata, b, 16)) return 1;
    return rf_write((short)icdev, (short)Adr, b);
}

static int value_of(int Adr, int32_t *v)
{
    const u8 *b = C.m1[Adr];
    int i;
    for (i = 0; i < 4; i++)
        if (b[i] != b[i + 8] || (b[i] ^ b[i + 4]) != 0xFF) return 1;
    if (b[12] != b[14] || b[13] != b[15] || (b[12] ^ b[13]) != 0xFF) return 1;
    memcpy(v, b, 4);
    return 0;
}

static void set_value(int Adr, int32_t v)
{
    u8 *b = C.m1[Adr];
    int i;
    memcpy(b, &v, 4);
    for (i = 0; i < 4; i++) { b[i + 4] = (u8)~b[i]; b[i + 8] = b[i]; }
    b[12] = b[14] = (u8)Adr; b[13] = b[15] = (u8)~Adr;
}

short rf_initval(short icdev, short Adr, int value)
{
    if (may_touch(icdev, Adr) || Adr % 4 == 3 || Adr == 0) return 1;
    set_value(Adr, value);
    save();
    return 0;
}

short rf_readval(short icdev, short Adr, int *value)
{
    int32_t v;
    if (may_touch(icdev, Adr) || value_of(Adr, &v)) return 1;
    *value = v;
    return 0;
}

/* increment and decrement leave the result in the transfer buffer and in the block */
static int change_value(int icdev, int Adr, int64_t delta)
{
    int32_t v;
    int64_t r;
    if (may_touch(icdev, Adr) || value_of(Adr, &v)) return 1;
    r = (int64_t)v + delta;
    if (r < INT32_MIN || r > INT32_MAX) return 1;
    transfer_value = (int32_t)r;
    set_value(Adr, transfer_value);
    save();
    return 0;
}

short rf_increment(short icdev, short Adr, int value) { return (short)change_value(icdev, Adr, value); }
short rf_decrement(short icdev, short Adr, int value) { return (short)change_value(icdev, Adr, -(int64_t)value); }

int rf_restore(int icdev, int Adr)
{
    int32_t v;
    if (may_touch(icdev, Adr) || value_of(Adr, &v)) return 1;
    transfer_value = v;
    return 0;
}

int rf_transfer(int icdev, int Adr)
{
    if (may_touch(icdev, Adr) || Adr % 4 == 3 || Adr == 0) return 1;
    set_value(Adr, transfer_value);
    save();
    return 0;
}

int rf_decrement_transfer(int icdev, int Adr, int value) { return change_value(icdev, Adr, -(int64_t)value); }

/* block 3 of a sector: key A, access bits from the 3-bit conditions B0..B3, user byte, key B */
short rf_changeb3(short icdev, int secer, const u8 *KeyA, int B0, int B1, int B2, int B3, int Bk, const u8 *KeyB)
{
    int c[4] = {B0, B1, B2, B3}, i, c1 = 0, c2 = 0, c3 = 0;
    u8 *t;
    if (secer < 0 || secer > 15 || may_touch(icdev, secer * 4 + 3)) return 1;
    for (i = 0; i < 4; i++) {
        if (c[i] < 0 || c[i] > 7) return 1;
        c1 |= (c[i] >> 2 & 1) << i; c2 |= (c[i] >> 1 & 1) << i; c3 |= (c[i] & 1) << i;
    }
    t = C.m1[secer * 4 + 3];
    memcpy(t, KeyA, 6);
    t[6] = (u8)((~c2 & 0xF) << 4 | (~c1 & 0xF));
    t[7] = (u8)(c1 << 4 | (~c3 & 0xF));
    t[8] = (u8)(c3 << 4 | c2);
    t[9] = (u8)Bk;
    memcpy(t + 10, KeyB, 6);
    save();
    return 0;
}

/* write after authenticating with the key loaded for mode; Snr must be the card's serial */
static int check_card(int icdev, int mode, int Adr, uint32 Snr)
{
    int st;
    if (!RF_OK(icdev) || Adr < 0 || Adr > 63) return 1;
    load();
    if (Snr != serial_of()) return 1;
    if (!selected) rf_select(icdev, 0, 0);
    st = authenticate(icdev, mode, mode, Adr / 4);
    return st;
}

int rf_check_write(int icdev, int Snr, int mode, int Adr, char *sdata_in)
{
    const char *sdata = take(sdata_in);
    u8 b[16] = {0};
    int st = check_card(icdev, mode, Adr, (uint32)Snr);
    if (st) return st;
    in_bytes(sdata, b, 16);
    return rf_write((short)icdev, (short)Adr, b);
}

int rf_check_writehex(int icdev, int Snr, int mode, int Adr, char *sdata)
{
    settle(sdata);
    int st = check_card(icdev, mode, Adr, (uint32)Snr);
    return st ? st : rf_write_hex(icdev, Adr, sdata);
}

/* high-level calls: select, authenticate with the key loaded for mode, then act; Snr 0 or 8
 * is the card on the reader (their serial outputs are passed by value in the declarations) */
static int hl_prepare(int icdev, int mode, int Adr)
{
    if (!RF_OK(icdev) || Adr < 0 || Adr > 63) return 1;
    if (rf_request(icdev, 1, 0)) return 1;
    rf_select(icdev, 0, 0);
    return authenticate(icdev, mode, mode, Adr / 4);
}

int rf_HL_write(int icdev, int mode, int Adr, int Snr, char *sdata_in)
{
    const char *sdata = take(sdata_in);
    u8 b[16];
    int st = hl_prepare(icdev, mode, Adr);
    if (st) return st;
    memset(b, ' ', 16);
    in_bytes(sdata, b, 16);
    return rf_write((short)icdev, (short)Adr, b);
}

int rf_HL_read(int icdev, int mode, int Adr, int Snr, char *sdata, int ssnr)
{
    u8 b[16];
    int st = hl_prepare(icdev, mode, Adr);
    if (st || (st = rf_read((short)icdev, (short)Adr, b))) return st;
    out_bytes(b, 16, sdata);
    return 0;
}

int rf_HL_writehex(int icdev, int mode, int Adr, int Snr, char *sdata)
{
    settle(sdata);
    int st = hl_prepare(icdev, mode, Adr);
    return st ? st : rf_write_hex(icdev, Adr, sdata);
}

int rf_HL_readhex(int icdev, int mode, int Adr, int Snr, char *sdata, int Rsnr)
{
    int st = hl_prepare(icdev, mode, Adr);
    return st ? st : rf_read_hex(icdev, Adr, sdata);
}

/* value calls of the high level take a sector; its first data block holds the value */
static int hl_block(int secnr) { return secnr == 0 ? 1 : secnr * 4; }

int rf_HL_initval(int icdev, int mode, int secnr, int value, int Snr)
{
    int st = hl_prepare(icdev, mode, hl_block(secnr));
    return st ? st : rf_initval((short)icdev, (short)hl_block(secnr), value);
}

int rf_HL_increment(int icdev, int mode, int secnr, int value, int Snr, int svalue, int ssnr)
{
    int st = hl_prepare(icdev, mode, hl_block(secnr));
    return st ? st : change_value(icdev, hl_block(secnr), value);
}

int rf_HL_decrement(int icdev, int mode, int secnr, int value, int Snr, int svalue, int ssnr)
{
    int st = hl_prepare(icdev, mode, hl_block(secnr));
    return st ? st : change_value(icdev, hl_block(secnr), -(int64_t)value);
}

/* the "ml" calls work on the value of the authenticated sector's first data block */
int rf_initval_ml(int icdev, int value) { return auth_sector < 0 ? 1 : rf_initval((short)icdev, (short)hl_block(auth_sector), value); }
int rf_readval_ml(int icdev, int value) { int32_t v; return auth_sector < 0 || may_touch(icdev, hl_block(auth_sector)) ? 1 : value_of(hl_block(auth_sector), &v); }
int rf_decrement_ml(int icdev, int value) { return auth_sector < 0 ? 1 : change_value(icdev, hl_block(auth_sector), -(int64_t)value); }

int rf_get_status(int icdev, char *status)
{
    u8 s[1];
    if (!RF_OK(icdev)) return 1;
    load();
    s[0] = selected ? '1' : '0';
    out_bytes(s, 1, status);
    return 0;
}

int lib_ver(char *str_ver)
{
    static const u8 v[] = "1.0";
    out_bytes(v, 3, str_ver);
    return 0;
}

/* the reader's EEPROM: offset 0x41 onwards for rf_srd_snr, 12 bytes */
int rf_srd_eeprom(int icdev, int offset, int lenth, char *rec_buffer)
{
    if (!RF_OK(icdev) || offset < 0 || lenth < 0 || offset + lenth > 256) return 1;
    load();
    out_bytes(C.eeprom + offset, (size_t)lenth, rec_buffer);
    return 0;
}

int rf_swr_eeprom(int icdev, int offset, int lenth, char *send_in)
{
    const char *send_buffer = take(send_in);
    u8 b[256] = {0};
    if (!RF_OK(icdev) || offset < 0 || lenth < 0 || offset + lenth > 256) return 1;
    load();
    in_bytes(send_buffer, b, (size_t)lenth);
    memcpy(C.eeprom + offset, b, (size_t)lenth);
    save();
    return 0;
}

int rf_srd_snr(int icdev, int offset, char *rec_buffer) { return rf_srd_eeprom(icdev, 0x41 + offset, 12, rec_buffer); }

/* the reader's clock and display */
int rf_gettimehex(int icdev, char *timebuf)
{
    char s[32];
    time_t t;
    if (!RF_OK(icdev)) return 1;
    load();
    t = time(NULL) + C.clock_offset;
    strftime(s, sizeof s, "%Y-%m-%d %H:%M:%S", localtime(&t));
    out_bytes((const u8 *)s, strlen(s), timebuf);
    return 0;
}

int rf_settimehex(int icdev, char *time_in)
{
    const char *timebuf = take(time_in);
    struct tm tm;
    memset(&tm, 0, sizeof tm);
    if (!RF_OK(icdev) || sscanf(timebuf, "%d-%d-%d %d:%d:%d", &tm.tm_year, &tm.tm_mon, &tm.tm_mday, &tm.tm_hour, &tm.tm_min, &tm.tm_sec) != 6) return 1;
    tm.tm_year -= 1900; tm.tm_mon -= 1; tm.tm_isdst = -1;
    load();
    C.clock_offset = (long)(mktime(&tm) - time(NULL));
    save();
    return 0;
}

int rf_disp8(int icdev, int pt_mode, const u8 *digit) { return RF_OK(icdev) ? 0 : 1; }
int rf_setbright(int icdev, int value) { return RF_OK(icdev) && value >= 0 && value <= 7 ? 0 : 1; }
int rf_ctl_mode(int icdev, int mode) { return RF_OK(icdev) && (mode == 0 || mode == 1) ? 0 : 1; }
int rf_disp_mode(int icdev, int mode) { return RF_OK(icdev) && mode >= 0 && mode <= 3 ? 0 : 1; }
int rf_comm_check(int icdev, int mode) { return RF_OK(icdev) ? 0 : 1; }
int set_host_check(int mode) { return mode == 0 || mode == 1 ? 0 : 1; }
int set_host_485(int mode) { return mode == 0 || mode == 1 ? 0 : 1; }

/* DES (ECB) on hex text: key 16 hex digits, msglen hex digits of source, hex out */
static const u8 IP[64] = {58,50,42,34,26,18,10,2,60,52,44,36,28,20,12,4,62,54,46,38,30,22,14,6,64,56,48,40,32,24,16,8,
    57,49,41,33,25,17,9,1,59,51,43,35,27,19,11,3,61,53,45,37,29,21,13,5,63,55,47,39,31,23,15,7};
static const u8 FP[64] = {40,8,48,16,56,24,64,32,39,7,47,15,55,23,63,31,38,6,46,14,54,22,62,30,37,5,45,13,53,21,61,29,
    36,4,44,12,52,20,60,28,35,3,43,11,51,19,59,27,34,2,42,10,50,18,58,26,33,1,41,9,49,17,57,25};
static const u8 E[48] = {32,1,2,3,4,5,4,5,6,7,8,9,8,9,10,11,12,13,12,13,14,15,16,17,16,17,18,19,20,21,20,21,22,23,24,25,
    24,25,26,27,28,29,28,29,30,31,32,1};
static const u8 P[32] = {16,7,20,21,29,12,28,17,1,15,23,26,5,18,31,10,2,8,24,14,32,27,3,9,19,13,30,6,22,11,4,25};
static const u8 PC1[56] = {57,49,41,33,25,17,9,1,58,50,42,34,26,18,10,2,59,51,43,35,27,19,11,3,60,52,44,36,
    63,55,47,39,31,23,15,7,62,54,46,38,30,22,14,6,61,53,45,37,29,21,13,5,28,20,12,4};
static const u8 PC2[48] = {14,17,11,24,1,5,3,28,15,6,21,10,23,19,12,4,26,8,16,7,27,20,13,2,
    41,52,31,37,47,55,30,40,51,45,33,48,44,49,39,56,34,53,46,42,50,36,29,32};
static const u8 SHIFTS[16] = {1,1,2,2,2,2,2,2,1,2,2,2,2,2,2,1};
static const u8 S[8][64] = {
    {14,4,13,1,2,15,11,8,3,10,6,12,5,9,0,7,0,15,7,4,14,2,13,1,10,6,12,11,9,5,3,8,4,1,14,8,13,6,2,11,15,12,9,7,3,10,5,0,15,12,8,2,4,9,1,7,5,11,3,14,10,0,6,13},
    {15,1,8,14,6,11,3,4,9,7,2,13,12,0,5,10,3,13,4,7,15,2,8,14,12,0,1,10,6,9,11,5,0,14,7,11,10,4,13,1,5,8,12,6,9,3,2,15,13,8,10,1,3,15,4,2,11,6,7,12,0,5,14,9},
    {10,0,9,14,6,3,15,5,1,13,12,7,11,4,2,8,13,7,0,9,3,4,6,10,2,8,5,14,12,11,15,1,13,6,4,9,8,15,3,0,11,1,2,12,5,10,14,7,1,10,13,0,6,9,8,7,4,15,14,3,11,5,2,12},
    {7,13,14,3,0,6,9,10,1,2,8,5,11,12,4,15,13,8,11,5,6,15,0,3,4,7,2,12,1,10,14,9,10,6,9,0,12,11,7,13,15,1,3,14,5,2,8,4,3,15,0,6,10,1,13,8,9,4,5,11,12,7,2,14},
    {2,12,4,1,7,10,11,6,8,5,3,15,13,0,14,9,14,11,2,12,4,7,13,1,5,0,15,10,3,9,8,6,4,2,1,11,10,13,7,8,15,9,12,5,6,3,0,14,11,8,12,7,1,14,2,13,6,15,0,9,10,4,5,3},
    {12,1,10,15,9,2,6,8,0,13,3,4,14,7,5,11,10,15,4,2,7,12,9,5,6,1,13,14,0,11,3,8,9,14,15,5,2,8,12,3,7,0,4,10,1,13,11,6,4,3,2,12,9,5,15,10,11,14,1,7,6,0,8,13},
    {4,11,2,14,15,0,8,13,3,12,9,7,5,10,6,1,13,0,11,7,4,9,1,10,14,3,5,12,2,15,8,6,1,4,11,13,12,3,7,14,10,15,6,8,0,5,9,2,6,11,13,8,1,4,10,7,9,5,0,15,14,2,3,12},
    {13,2,8,4,6,15,11,1,10,9,3,14,5,0,12,7,1,15,13,8,10,3,7,4,12,5,6,11,0,14,9,2,7,11,4,1,9,12,14,2,0,6,10,13,15,3,5,8,2,1,14,7,4,10,8,13,15,12,9,0,3,5,6,11}};

static uint64_t permute(uint64_t in, const u8 *tab, int n, int width)
{
    uint64_t out = 0;
    int i;
    for (i = 0; i < n; i++) out = out << 1 | (in >> (width - tab[i]) & 1);
    return out;
}

static uint64_t des_block(uint64_t key, uint64_t block, int decrypt)
{
    uint64_t sub[16], cd = permute(key, PC1, 56, 64), x;
    uint32_t c = (uint32_t)(cd >> 28) & 0xFFFFFFF, d = (uint32_t)cd & 0xFFFFFFF, l, r;
    int i, j;
    for (i = 0; i < 16; i++) {
        for (j = 0; j < SHIFTS[i]; j++) { c = (c << 1 | c >> 27) & 0xFFFFFFF; d = (d << 1 | d >> 27) & 0xFFFFFFF; }
        sub[i] = permute((uint64_t)c << 28 | d, PC2, 48, 56);
    }
    x = permute(block, IP, 64, 64);
    l = (uint32_t)(x >> 32); r = (uint32_t)x;
    for (i = 0; i < 16; i++) {
        uint64_t e = permute(r, E, 48, 32) ^ sub[decrypt ? 15 - i : i];
        uint32_t f = 0, t;
        for (j = 0; j < 8; j++) {
            int six = (int)(e >> (42 - 6 * j) & 0x3F);
            f = f << 4 | S[j][(six & 0x20) | (six & 1) << 4 | (six >> 1 & 0xF)];
        }
        t = r; r = l ^ (uint32_t)permute(f, P, 32, 32); l = t;
    }
    return permute((uint64_t)r << 32 | l, FP, 64, 64);
}

static int des_hex(const char *key, const char *src, int msglen, char *dest, int decrypt)
{
    u8 k[8], b[8];
    uint64_t kk = 0;
    int i, j;
    char *out;
    if (msglen <= 0 || msglen % 16 || (int)strlen(src) < msglen || strlen(key) < 16 || unhex(key, k, 8)) return 1;
    out = malloc((size_t)msglen + 1);
    if (out == NULL) return 1;
    for (i = 0; i < 8; i++) kk = kk << 8 | k[i];
    for (i = 0; i < msglen; i += 16) {
        uint64_t v = 0;
        if (unhex(src + i, b, 8)) { free(out); return 1; }
        for (j = 0; j < 8; j++) v = v << 8 | b[j];
        v = des_block(kk, v, decrypt);
        for (j = 0; j < 8; j++) b[j] = (u8)(v >> (56 - 8 * j));
        tohex(b, 8, out + i);
    }
    out_bytes((const u8 *)out, (size_t)msglen, dest);
    free(out);
    return 0;
}

int rf_encrypt(char *key, char *ptrsource, int msglen, char *ptrdest) { const char *k = take(key); return des_hex(k, take(ptrsource), msglen, ptrdest, 0); }
int rf_decrypt(char *key, char *ptrsource, int msglen, char *ptrdest) { const char *k = take(key); return des_hex(k, take(ptrsource), msglen, ptrdest, 1); }

/* ------------------------------------------------------------------ contact reader */

#define IC_OK(h) ((h) == ic_dev && ic_dev > 0)

int ic_init(short port, int baud)
{
    if (port < 0 || baud <= 0) return -1;
    ic_dev = 200 + (port & 0xFF);
    verified28 = verified42 = 0;
    return ic_dev;
}

short ic_exit(int icdev)
{
    if (!IC_OK(icdev)) return -1;
    ic_dev = -1; verified28 = verified42 = 0;
    return 0;
}

int get_status(int icdev, int *status)
{
    if (!IC_OK(icdev)) return -1;
    load();
    *status = 1;   /* a card is in the reader */
    return 0;
}

int setsc_md(int icdev, int mode) { return IC_OK(icdev) && (mode == 0 || mode == 1) ? 0 : -1; }
short dv_beep(int icdev, short time) { return IC_OK(icdev) && time >= 0 ? 0 : -1; }

int asc_hex(char *asc_in, u8 *hex, int le)
{
    const char *asc = take(asc_in);
    if (le < 0 || (int)strlen(asc) < 2 * le) return -1;
    return unhex(asc, hex, (size_t)le);
}

/* 4428: 1024 bytes, the last three hold the error counter and the 2-byte secret */
static int chk(int icdev)
{
    if (!IC_OK(icdev)) return -1;
    load();
    return 0;
}

int chk_4428(int icdev) { return chk(icdev); }
int chk_4442(int icdev) { return chk(icdev); }

static int srd(int icdev, int offset, int length, char *buf, const u8 *mem, int size)
{
    if (!IC_OK(icdev) || offset < 0 || length < 0 || offset + length > size) return -1;
    load();
    out_bytes(mem + offset, (size_t)length, buf);
    return 0;
}

int srd_4428(int icdev, int offset, int length, char *buf) { return srd(icdev, offset, length, buf, C.mem28, 1021); }
int srd_4442(int icdev, int offset, int length, char *buf) { return srd(icdev, offset, length, buf, C.mem42, 256); }

/* writing needs the secret verified since the card was powered; protected bytes keep their value */
static short swr(int icdev, int offset, int length, const char *data, u8 *mem, int size, const u8 *prot, int verified)
{
    u8 b[1024] = {0};
    int i;
    if (!IC_OK(icdev) || offset < 0 || length < 0 || offset + length > size) return -1;
    load();
    if (!verified) return -2;
    in_bytes(data, b, (size_t)length);
    for (i = 0; i < length; i++)
        if (!(prot[(offset + i) / 8] >> ((offset + i) % 8) & 1)) mem[offset + i] = b[i];
    save();
    return 0;
}

short swr_4428(int icdev, short offset, short length, char *data) { return swr(icdev, offset, length, take(data), C.mem28, 1021, C.prot28, verified28); }
short swr_4442(int icdev, short offset, short length, char *data_in)
{
    const char *data = take(data_in);
    u8 prot[32] = {0};
    memcpy(prot, C.prot42, 4);
    return swr(icdev, offset, length, data, C.mem42, 256, prot, verified42);
}

/* a wrong secret costs one try of the error counter; a right one restores it; none left locks */
static short csc(int icdev, int le, const char *data, const u8 *psc, int n, int *err, int full, int *verified)
{
    u8 b[3] = {0};
    if (!IC_OK(icdev) || le != n) return -1;
    load();
    *verified = 0;
    if (*err <= 0) return -3;
    in_bytes(data, b, (size_t)n);
    if (memcmp(b, psc, (size_t)n) != 0) { (*err)--; save(); return -2; }
    *err = full;
    *verified = 1;
    save();
    return 0;
}

short csc_4428(int icdev, short le, char *data) { return csc(icdev, le, take(data), C.psc28, 2, &C.err28, 8, &verified28); }
short csc_4442(int icdev, short le, char *data) { return csc(icdev, le, take(data), C.psc42, 3, &C.err42, 3, &verified42); }

static short wsc(int icdev, int le, const char *data, u8 *psc, int n, int verified)
{
    u8 b[3] = {0};
    if (!IC_OK(icdev) || le != n) return -1;
    load();
    if (!verified) return -2;
    in_bytes(data, b, (size_t)n);
    memcpy(psc, b, (size_t)n);
    save();
    return 0;
}

short wsc_4428(int icdev, short le, char *data) { return wsc(icdev, le, take(data), C.psc28, 2, verified28); }
short wsc_4442(int icdev, short le, char *data) { return wsc(icdev, le, take(data), C.psc42, 3, verified42); }

static int rsc(int icdev, int le, char *buf, const u8 *psc, int n, int verified)
{
    if (!IC_OK(icdev) || le != n) return -1;
    load();
    if (!verified) return -2;
    out_bytes(psc, (size_t)n, buf);
    return 0;
}

int rsc_4428(int icdev, int le, char *buf) { return rsc(icdev, le, buf, C.psc28, 2, verified28); }
int rsc_4442(int icdev, int le, char *buf) { return rsc(icdev, le, buf, C.psc42, 3, verified42); }

/* ------------------------------------------------------------------ password pad */

/* sett is the pad's port number; cmd 1 reads the entry, 2 the confirming entry. The entry is
 * written into the caller's buffer without a terminator, as far as the buffer reaches. */
int Readkey(char *sett_in, char *rdata, int cmd)
{
    const char *sett = take(sett_in);
    const char *e;
    char *end;
    long port = strtol(sett, &end, 10);
    if (end == sett || port < 1 || (cmd != 1 && cmd != 2)) return -1;
    load();
    e = cmd == 2 && C.pad2[0] ? C.pad2 : C.pad;
    if (!*e) return 0;   /* nothing typed on the pad */
    out_bytes((const u8 *)e, strlen(e), rdata);
    return 1;
}
