/* Stand-in for Windows gdi32 (not the real library): exports the gdi32 functions that the
   program reaches and forwards each call to the function that the LEADTOOLS stand-in
   registers (stubs/Leadtools/Gdi.vb), where the GDI rules are written. Handles are ints. */
#include <stddef.h>

static void *table[8];

void GdiStandInRegister(int index, void *target)
{
    if (index >= 0 && index < 8)
        table[index] = target;
}

#define CALL(i, type, ...) (table[i] ? ((type)table[i])(__VA_ARGS__) : 0)

typedef int (*blit_t)(int, int, int, int, int, int, int, int, int);
typedef int (*stretch_t)(int, int, int, int, int, int, int, int, int, int, int);
typedef int (*pair_t)(int, int);
typedef int (*one_t)(int);
typedef int (*font_t)(int, int, int, int, int, int, int, int, int, int, int, int, int, const char *);
typedef int (*text_t)(int, int, int, const char *, int);

int BitBlt(int hdc, int x, int y, int w, int h, int src, int xs, int ys, int rop)
{ return CALL(0, blit_t, hdc, x, y, w, h, src, xs, ys, rop); }

int StretchBlt(int hdc, int x, int y, int w, int h, int src, int xs, int ys, int ws, int hs, int rop)
{ return CALL(1, stretch_t, hdc, x, y, w, h, src, xs, ys, ws, hs, rop); }

int SelectObject(int hdc, int object)
{ return CALL(2, pair_t, hdc, object); }

int DeleteObject(int object)
{ return CALL(3, one_t, object); }

int CreateFontA(int h, int w, int e, int o, int weight, int i, int u, int s, int c, int op, int cp, int q, int paf, const char *face)
{ return CALL(4, font_t, h, w, e, o, weight, i, u, s, c, op, cp, q, paf, face); }

int TextOutA(int hdc, int x, int y, const char *text, int count)
{ return CALL(5, text_t, hdc, x, y, text, count); }

int SetTextColor(int hdc, int colour)
{ return CALL(6, pair_t, hdc, colour); }

int SetBkMode(int hdc, int mode)
{ return CALL(7, pair_t, hdc, mode); }
