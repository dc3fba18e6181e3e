/*
 * dcrf32.c: a plain stand-in for the dcrf32.dll card-reader device library
 * (reader "MR-303U"), for running the program without the device. Built as
 * libdcrf32.so beside MelbeRio.exe, where Mono finds Lib "dcrf32.dll".
 *
 * Only the functions the program calls (Parameter.vb declarations, callers in
 * SetUSerData.vb and D3reader.vb). The reader always has one Mifare 1K card on
 * it, the file card.bin in the working folder (see mifare_card.h), which the
 * MR600U stand-in shares.
 *
 * Conventions the callers check: dc_init returns a handle, < 0 on failure;
 * every other function returns 0 on success and non-zero on failure.
 *
 * State, for the one reader: open or not; the keys loaded per sector; whether
 * the card is selected (dc_card) and which sector is authenticated. A failed
 * authentication deselects the card, as a real card halts; dc_card selects it
 * again.
 */
#include "mifare_card.h"

#define DC_HANDLE 1            /* the one reader's handle, > 0 */

#define DC_OK 0
#define DC_ERR_HANDLE (-1)     /* reader not open, or another handle */
#define DC_ERR_ARG (-2)        /* bad mode, sector, block or hex text */
#define DC_ERR_NOCARD (-3)     /* no card (card file unusable) or card not selected */
#define DC_ERR_AUTH (-4)       /* no key loaded, or the key is not the sector's key A */
#define DC_ERR_NOAUTH (-5)     /* block's sector not authenticated */
#define DC_ERR_IO (-6)         /* read or write of the card failed (e.g. block 0) */

static int reader_open;
static uint8_t keys[16][6];    /* key set 0 (key A) per sector, loaded by dc_load_key */
static int key_loaded[16];
static int card_selected;
static int auth_sector = -1;

static int valid(int icdev) { return reader_open && icdev == DC_HANDLE; }

/* Opens the reader. Any port and baud rate; the program passes (100, 115200).
 * Opening it again while open returns the same handle. */
int dc_init(short port, int baud)
{
    (void)port;
    (void)baud;
    if (!reader_open) {
        reader_open = 1;
        memset(keys, 0, sizeof keys);
        memset(key_loaded, 0, sizeof key_loaded);
    }
    card_selected = 0;
    auth_sector = -1;
    return DC_HANDLE;
}

short dc_exit(int icdev)
{
    if (!valid(icdev))
        return DC_ERR_HANDLE;
    reader_open = 0;
    card_selected = 0;
    auth_sector = -1;
    return DC_OK;
}

/* Finds and selects the card; *snr gets its 4-byte serial as an int,
 * the first serial byte the least significant. */
short dc_card(int icdev, short mode, int *snr)
{
    uint8_t serial[4];
    (void)mode;
    if (!valid(icdev))
        return DC_ERR_HANDLE;
    card_selected = 0;
    auth_sector = -1;
    if (!card_serial(serial))
        return DC_ERR_NOCARD;
    if (snr != NULL)
        *snr = (int)((uint32_t)serial[0] | (uint32_t)serial[1] << 8
                     | (uint32_t)serial[2] << 16 | (uint32_t)serial[3] << 24);
    card_selected = 1;
    return DC_OK;
}

/* Stores a 6-byte key in the reader for a sector. Only key set 0 (key A). */
short dc_load_key(int icdev, short mode, short secnr, const uint8_t *nkey)
{
    if (!valid(icdev))
        return DC_ERR_HANDLE;
    if (mode != 0 || secnr < 0 || secnr > 15 || nkey == NULL)
        return DC_ERR_ARG;
    memcpy(keys[secnr], nkey, 6);
    key_loaded[secnr] = 1;
    return DC_OK;
}

/* Authenticates a sector with the key loaded for it, against the card's key A. */
short dc_authentication(int icdev, short mode, short secnr)
{
    if (!valid(icdev))
        return DC_ERR_HANDLE;
    if (mode != 0 || secnr < 0 || secnr > 15)
        return DC_ERR_ARG;
    if (!card_selected)
        return DC_ERR_NOCARD;
    auth_sector = -1;
    if (!key_loaded[secnr] || !card_key_a_matches(secnr, keys[secnr])) {
        card_selected = 0;
        return DC_ERR_AUTH;
    }
    auth_sector = secnr;
    return DC_OK;
}

static int check_block(int icdev, short adr)
{
    if (!valid(icdev))
        return DC_ERR_HANDLE;
    if (adr < 0 || adr >= CARD_BLOCKS)
        return DC_ERR_ARG;
    if (!card_selected)
        return DC_ERR_NOCARD;
    if (auth_sector != adr / 4)
        return DC_ERR_NOAUTH;
    return DC_OK;
}

/* Reads a block as 32 upper-case hex characters, then a NUL, into sdata
 * (the caller's buffer must hold 33 bytes: the program passes a 32-char string). */
short dc_read_hex(int icdev, short adr, char *sdata)
{
    static const char hex[] = "0123456789ABCDEF";
    uint8_t data[CARD_BLOCK_SIZE];
    int i, r = check_block(icdev, adr);
    if (r != DC_OK)
        return (short)r;
    if (sdata == NULL)
        return DC_ERR_ARG;
    if (!card_read_block(adr, data))
        return DC_ERR_IO;
    for (i = 0; i < CARD_BLOCK_SIZE; i++) {
        sdata[2 * i] = hex[data[i] >> 4];
        sdata[2 * i + 1] = hex[data[i] & 15];
    }
    sdata[2 * CARD_BLOCK_SIZE] = '\0';
    return DC_OK;
}

static int hex_value(char c)
{
    if (c >= '0' && c <= '9') return c - '0';
    if (c >= 'a' && c <= 'f') return c - 'a' + 10;
    if (c >= 'A' && c <= 'F') return c - 'A' + 10;
    return -1;
}

/* Writes a block from 32 hex characters (either case). Block 0 cannot be written. */
short dc_write_hex(int icdev, short adr, const char *sdata)
{
    uint8_t data[CARD_BLOCK_SIZE];
    int i, r = check_block(icdev, adr);
    if (r != DC_OK)
        return (short)r;
    if (sdata == NULL)
        return DC_ERR_ARG;
    for (i = 0; i < CARD_BLOCK_SIZE; i++) {
        int hi = hex_value(sdata[2 * i]), lo;
        if (hi < 0)
            return DC_ERR_ARG;
        lo = hex_value(sdata[2 * i + 1]);
        if (lo < 0)
            return DC_ERR_ARG;
        data[i] = (uint8_t)(hi << 4 | lo);
    }
    if (!card_write_block(adr, data))
        return DC_ERR_IO;
    return DC_OK;
}
