/*
 * MR600U.c: a plain stand-in for the MR600U.dll card-reader device library
 * (reader "MR-601-U(YOKE)"), for running the program without the device. Built
 * as libMR600U.so beside MelbeRio.exe, where Mono finds DllImport "MR600U.dll".
 *
 * Only the functions the program calls (Parameter.vb declarations, callers in
 * SetUSerData.vb). The reader always has one Mifare 1K card on it, the file
 * card.bin in the working folder (see mifare_card.h), which the dcrf32 stand-in
 * shares.
 *
 * Conventions the callers check: SC_OpenReader returns a handle, < 0 on
 * failure; the MF_* functions return non-zero on success and 0 on failure
 * (SC_CloseReader too).
 *
 * State, for the one reader: open or not; whether the card has answered a
 * request (MF_Request), is selected (MF_Select) and which sector is
 * authenticated (MF_AuthKey). A failed authentication halts the card, as a real
 * card does: it must be requested and selected again.
 */
#include <strings.h>
#include "mifare_card.h"

#define SC_HANDLE 1            /* the one reader's handle, >= 0 */
#define MF_KEY_A 0x60

static int reader_open;
static int card_active;        /* answered MF_Request */
static int card_selected;
static int auth_sector = -1;

static int valid(int hport) { return reader_open && hport == SC_HANDLE; }

static void card_reset(void)
{
    card_active = 0;
    card_selected = 0;
    auth_sector = -1;
}

/* Opens the reader. It is on "USB" (any case); lpParams is ignored. Opening it
 * again while open returns the same handle. */
int SC_OpenReader(const char *lpPort, const char *lpParams)
{
    (void)lpParams;
    if (lpPort == NULL || strcasecmp(lpPort, "USB") != 0)
        return -1;
    reader_open = 1;
    card_reset();
    return SC_HANDLE;
}

/* 1 if the handle was open, 0 otherwise (the program calls it also when
 * nothing was opened). */
int SC_CloseReader(int hPort)
{
    if (!valid(hPort))
        return 0;
    reader_open = 0;
    card_reset();
    return 1;
}

/* Wakes the card (0x52 all, 0x26 idle); pTagType gets its 2-byte ATQA. */
int MF_Request(int hPort, uint8_t bytMode, uint8_t *pTagType)
{
    if (!valid(hPort))
        return 0;
    card_reset();
    if ((bytMode != 0x52 && bytMode != 0x26) || !card_present())
        return 0;
    if (pTagType != NULL) {
        pTagType[0] = 0x04;
        pTagType[1] = 0x00;
    }
    card_active = 1;
    return 1;
}

/* pSnr gets the card's 4-byte serial. */
int MF_Anticoll(int hPort, uint8_t bytCnt, uint8_t *pSnr)
{
    (void)bytCnt;
    if (!valid(hPort) || !card_active || pSnr == NULL)
        return 0;
    return card_serial(pSnr);
}

/* Selects the card whose serial is pSnr; pSak gets its SAK (08). */
int MF_Select(int hPort, const uint8_t *pSnr, uint8_t *pSak)
{
    if (!valid(hPort) || !card_active || !card_serial_is(pSnr))
        return 0;
    card_selected = 1;
    auth_sector = -1;
    if (pSak != NULL)
        *pSak = 0x08;
    return 1;
}

/* Authenticates the sector of argBlock with key A (bytMode 0x60) pKey (6 bytes). */
int MF_AuthKey(int hPort, uint8_t bytMode, const uint8_t *pSnr, const uint8_t *pKey,
               uint8_t argBlock)
{
    if (!valid(hPort) || !card_selected)
        return 0;
    auth_sector = -1;
    if (bytMode != MF_KEY_A || argBlock >= CARD_BLOCKS
        || !card_serial_is(pSnr) || !card_key_a_matches(argBlock / 4, pKey)) {
        card_reset();
        return 0;
    }
    auth_sector = argBlock / 4;
    return 1;
}

static int may_access(int hPort, uint8_t block)
{
    return valid(hPort) && card_selected && block < CARD_BLOCKS && auth_sector == block / 4;
}

/* Reads a block's 16 bytes into pData. */
int MF_Read(int hPort, uint8_t bytBlock, uint8_t *pData)
{
    if (!may_access(hPort, bytBlock) || pData == NULL)
        return 0;
    return card_read_block(bytBlock, pData);
}

/* Writes 16 bytes from pData to a block. Block 0 cannot be written. */
int MF_Write(int hPort, uint8_t bytBlock, const uint8_t *pData)
{
    if (!may_access(hPort, bytBlock) || pData == NULL)
        return 0;
    return card_write_block(bytBlock, pData);
}
