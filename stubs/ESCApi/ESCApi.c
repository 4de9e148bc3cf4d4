/* Stands in for ESCApi.dll, the maker's native library whose Encrypt3/Decrypt3 001's ModEncrypt
 * declares (ANSI message and key in, which Mono passes as UTF-8; BSTR out). Own reversible cipher:
 * a keystream from a 64-bit generator seeded by the key's FNV-1a hash, each plain byte fed back
 * into the state; the cipher text is upper-case hex. The BSTR is laid out as Mono's marshaller
 * reads and frees it on Linux: malloc'd, a 4-byte length in bytes, then UTF-16, then a zero.
 * Built as libESCApi.so beside FenvaVex.exe, where Mono finds it for "ESCApi.dll". */
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

static uint64_t seed(const char *key)
{
    uint64_t h = 14695981039346656037ULL;
    for (; key && *key; key++) h = (h ^ (unsigned char)*key) * 1099511628211ULL;
    return h;
}

static unsigned char next(uint64_t *s)
{
    uint64_t z;
    *s = *s * 6364136223846793005ULL + 1442695040888963407ULL;
    z = *s ^ (*s >> 29);
    return (unsigned char)((z * 0xBF58476D1CE4E5B9ULL) >> 56);
}

/* A BSTR of the UTF-8 bytes u[0..n); malformed sequences become U+FFFD. */
static uint16_t *bstr(const unsigned char *u, size_t n)
{
    char *mem = malloc(4 + (2 * n + 1) * 2);
    uint16_t *w = (uint16_t *)(mem + 4);
    size_t i = 0, k = 0;
    uint32_t len;
    if (!mem) return NULL;
    while (i < n)
    {
        uint32_t c = u[i], need = c >= 0xF0 && c < 0xF5 ? 3 : c >= 0xE0 ? 2 : c >= 0xC2 && c < 0xE0 ? 1 : 0, j;
        if (c >= 0x80 && need == 0) { w[k++] = 0xFFFD; i++; continue; }
        if (c >= 0xE0) c &= need == 3 ? 0x07 : 0x0F; else if (c >= 0xC2) c &= 0x1F;
        for (j = 1; j <= need; j++)
        {
            if (i + j >= n || (u[i + j] & 0xC0) != 0x80) break;
            c = (c << 6) | (u[i + j] & 0x3F);
        }
        if (j <= need) { w[k++] = 0xFFFD; i += j; continue; }
        i += need + 1;
        if (c >= 0x10000) { c -= 0x10000; w[k++] = (uint16_t)(0xD800 | (c >> 10)); w[k++] = (uint16_t)(0xDC00 | (c & 0x3FF)); }
        else w[k++] = (uint16_t)c;
    }
    w[k] = 0;
    len = (uint32_t)(k * 2);
    memcpy(mem, &len, 4);
    return w;
}

uint16_t *Encrypt3(const char *message, const char *key)
{
    static const char hex[] = "0123456789ABCDEF";
    size_t n = message ? strlen(message) : 0, i;
    unsigned char *out = malloc(2 * n + 1);
    uint64_t s = seed(key);
    uint16_t *r;
    if (!out) return NULL;
    for (i = 0; i < n; i++)
    {
        unsigned char p = (unsigned char)message[i], c = p ^ next(&s);
        s ^= (uint64_t)p << 8 * (i % 8);
        out[2 * i] = hex[c >> 4];
        out[2 * i + 1] = hex[c & 15];
    }
    r = bstr(out, 2 * n);
    free(out);
    return r;
}

static int nibble(char c)
{
    return c >= '0' && c <= '9' ? c - '0' : c >= 'A' && c <= 'F' ? c - 'A' + 10 : c >= 'a' && c <= 'f' ? c - 'a' + 10 : -1;
}

/* Text that is not the hex Encrypt3 writes gives a null string. */
uint16_t *Decrypt3(const char *message, const char *key)
{
    size_t n = message ? strlen(message) : 0, i;
    unsigned char *out;
    uint64_t s = seed(key);
    uint16_t *r;
    if (n % 2) return NULL;
    out = malloc(n / 2 + 1);
    if (!out) return NULL;
    for (i = 0; i < n / 2; i++)
    {
        int hi = nibble(message[2 * i]), lo = nibble(message[2 * i + 1]);
        unsigned char p;
        if (hi < 0 || lo < 0) { free(out); return NULL; }
        p = (unsigned char)(hi << 4 | lo) ^ next(&s);
        s ^= (uint64_t)p << 8 * (i % 8);
        out[i] = p;
    }
    r = bstr(out, n / 2);
    free(out);
    return r;
}
