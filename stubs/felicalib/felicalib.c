/*
 * Stand-in for the PaSoRi FeliCa card reader (felicalib.dll), built as libfelicalib.so for Mono.
 * A card lies on the reader while the file named by the environment variable FELICALIB_CARD
 * exists; that file holds the card's IDm as 16 hexadecimal digits.
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>

typedef struct {
    uint8_t idm[8];
} felica;

static int reader;

void *pasori_open(const char *dummy)
{
    (void)dummy;
    return &reader;
}

int pasori_init(void *pasori)
{
    (void)pasori;
    return 0;
}

void pasori_close(void *pasori)
{
    (void)pasori;
}

/* Returns a new handle for the card on the reader, or zero when there is none. */
felica *felica_polling(void *pasori, uint16_t systemcode, uint8_t rfu, uint8_t time_slot)
{
    const char *path = getenv("FELICALIB_CARD");
    FILE *card = path ? fopen(path, "r") : NULL;
    felica *f;
    int i;
    unsigned int byte;
    (void)pasori; (void)systemcode; (void)rfu; (void)time_slot;
    if (!card)
        return NULL;
    f = calloc(1, sizeof *f);
    for (i = 0; f && i < 8 && fscanf(card, "%2x", &byte) == 1; i++)
        f->idm[i] = (uint8_t)byte;
    fclose(card);
    return f;
}

void felica_free(felica *f)
{
    free(f);
}

void felica_getidm(felica *f, uint8_t *buf)
{
    int i;
    for (i = 0; i < 8; i++)
        buf[i] = f->idm[i];
}
