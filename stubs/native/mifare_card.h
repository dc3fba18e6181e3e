/*
 * One simulated Mifare Classic 1K card, shared by the two card-reader stand-ins
 * (dcrf32.c and MR600U.c). It is part of the plain stand-ins for the card-reader
 * device libraries, for running the program without the devices.
 *
 * The card is the file "card.bin" in the process working folder: 1024 bytes,
 * 64 blocks of 16 bytes, block n at offset n*16. Every operation opens the file,
 * so both readers (and a restarted program) see the same card. If the file is
 * missing it is created blank:
 *   block 0        manufacturer block: serial (4 bytes, 3C 0A 5E B2 on a blank
 *                  card), BCC (xor of the serial), SAK 08, ATQA 04 00, then
 *                  "STAND-IN" as manufacturer data; read-only, as on a real card
 *   sector trailer (blocks 3, 7, ..., 63): key A FF FF FF FF FF FF,
 *                  access bits FF 07 80 69, key B FF FF FF FF FF FF
 *   other blocks   00 x 16
 * A file of another size counts as no card on the reader. Both readers take the
 * card's serial from block 0, so other bytes there present another card.
 *
 * As on a real card, authentication checks the key given against key A
 * (trailer bytes 0-5) of the sector, and reading a trailer returns key A as
 * 00 x 6. The access bits are stored as written but not enforced: after a key A
 * authentication every block of the sector except block 0 can be read and written.
 *
 * Header-only (static functions), so each reader library is one C file to compile.
 */
#ifndef MIFARE_CARD_H
#define MIFARE_CARD_H

#include <errno.h>
#include <stdint.h>
#include <stdio.h>
#include <string.h>

#define CARD_FILE "card.bin"
#define CARD_BLOCKS 64
#define CARD_BLOCK_SIZE 16
#define CARD_SIZE (CARD_BLOCKS * CARD_BLOCK_SIZE)

/* A blank card's serial, in the order the card sends it (byte 0 first). */
static const uint8_t blank_serial[4] = { 0x3C, 0x0A, 0x5E, 0xB2 };

static int card_is_trailer(int block) { return block % 4 == 3; }

static void card_blank(uint8_t image[CARD_SIZE])
{
    static const uint8_t trailer[CARD_BLOCK_SIZE] = {
        0xFF, 0xFF, 0xFF, 0xFF, 0xFF, 0xFF, 0xFF, 0x07, 0x80, 0x69,
        0xFF, 0xFF, 0xFF, 0xFF, 0xFF, 0xFF };
    int b;
    memset(image, 0, CARD_SIZE);
    memcpy(image, blank_serial, 4);
    image[4] = blank_serial[0] ^ blank_serial[1] ^ blank_serial[2] ^ blank_serial[3];
    image[5] = 0x08;            /* SAK: Mifare Classic 1K */
    image[6] = 0x04;            /* ATQA */
    image[7] = 0x00;
    memcpy(image + 8, "STAND-IN", 8);
    for (b = 3; b < CARD_BLOCKS; b += 4)
        memcpy(image + b * CARD_BLOCK_SIZE, trailer, CARD_BLOCK_SIZE);
}

/* Opens the card file for reading and writing, creating it blank if missing.
 * Returns NULL if there is no usable card. */
static FILE *card_open(void)
{
    FILE *f = fopen(CARD_FILE, "r+b");
    long size;
    if (f == NULL && errno == ENOENT) {
        uint8_t image[CARD_SIZE];
        card_blank(image);
        f = fopen(CARD_FILE, "w+b");
        if (f == NULL)
            return NULL;
        if (fwrite(image, 1, CARD_SIZE, f) != CARD_SIZE || fflush(f) != 0) {
            fclose(f);
            return NULL;
        }
    }
    if (f == NULL)
        return NULL;
    if (fseek(f, 0, SEEK_END) != 0 || (size = ftell(f)) != CARD_SIZE) {
        fclose(f);
        return NULL;
    }
    return f;
}

/* 1 if a card is on the reader (the card file exists or could be created). */
static int card_present(void)
{
    FILE *f = card_open();
    if (f == NULL)
        return 0;
    fclose(f);
    return 1;
}

/* Raw block contents, as stored. Returns 1 on success. */
static int card_load_block(int block, uint8_t out[CARD_BLOCK_SIZE])
{
    FILE *f;
    int ok;
    if (block < 0 || block >= CARD_BLOCKS)
        return 0;
    f = card_open();
    if (f == NULL)
        return 0;
    ok = fseek(f, (long)block * CARD_BLOCK_SIZE, SEEK_SET) == 0
         && fread(out, 1, CARD_BLOCK_SIZE, f) == CARD_BLOCK_SIZE;
    fclose(f);
    return ok;
}

/* What a read command returns: the block, with key A hidden in trailers. */
static int card_read_block(int block, uint8_t out[CARD_BLOCK_SIZE])
{
    if (!card_load_block(block, out))
        return 0;
    if (card_is_trailer(block))
        memset(out, 0, 6);
    return 1;
}

/* Writes a block; block 0 is read-only. Returns 1 on success. */
static int card_write_block(int block, const uint8_t in[CARD_BLOCK_SIZE])
{
    FILE *f;
    int ok;
    if (block <= 0 || block >= CARD_BLOCKS)
        return 0;
    f = card_open();
    if (f == NULL)
        return 0;
    ok = fseek(f, (long)block * CARD_BLOCK_SIZE, SEEK_SET) == 0
         && fwrite(in, 1, CARD_BLOCK_SIZE, f) == CARD_BLOCK_SIZE
         && fflush(f) == 0;
    fclose(f);
    return ok;
}

/* The card's serial: bytes 0-3 of block 0. Returns 1 on success. */
static int card_serial(uint8_t out[4])
{
    uint8_t block0[CARD_BLOCK_SIZE];
    if (!card_load_block(0, block0))
        return 0;
    memcpy(out, block0, 4);
    return 1;
}

/* 1 if snr (4 bytes) is the serial of the card on the reader. */
static int card_serial_is(const uint8_t *snr)
{
    uint8_t serial[4];
    return snr != NULL && card_serial(serial) && memcmp(snr, serial, 4) == 0;
}

/* 1 if key (6 bytes) is key A of the sector, as stored in its trailer. */
static int card_key_a_matches(int sector, const uint8_t key[6])
{
    uint8_t trailer[CARD_BLOCK_SIZE];
    if (sector < 0 || sector >= CARD_BLOCKS / 4 || key == NULL)
        return 0;
    if (!card_load_block(sector * 4 + 3, trailer))
        return 0;
    return memcmp(trailer, key, 6) == 0;
}

#endif
