/* Stand-in for the seven gdi32.dll calls that ZedGraph's zoom frame (ReversibleFrame) makes
 * while the mouse drags a zoom rectangle on the chart: CreatePen, DeleteObject, GetStockObject,
 * Rectangle, SelectObject, SetBkColor and SetROP2. It draws nothing, so the frame is not shown;
 * the zoom itself happens when the button is released. Built as libgdi32.so and mapped for
 * Mono in src/ZedGraph.dll.config. */
#include <stdint.h>

void *CreatePen(int style, int width, int color)
{
    return (void *)(intptr_t)1;
}

int DeleteObject(void *object)
{
    return 1;
}

void *GetStockObject(int index)
{
    return (void *)(intptr_t)1;
}

int Rectangle(void *dc, int left, int top, int right, int bottom)
{
    return 1;
}

void *SelectObject(void *dc, void *object)
{
    return (void *)(intptr_t)1;
}

int SetBkColor(void *dc, int color)
{
    return 0;
}

int SetROP2(void *dc, int draw_mode)
{
    return 1;
}
