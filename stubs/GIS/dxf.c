/* Stand-in for the program's native library GIS.dll: its DXF entry points DXFCount and DXFLoad
 * (colGISInternals.TranslateTheDXFFile). Both read the line work of a DXF drawing's ENTITIES
 * section: LINE entities, and LWPOLYLINE and POLYLINE (with its VERTEXes) broken into their
 * segments, a closed one with its closing segment. DXFCount returns the number of segments.
 * DXFLoad writes each segment as x1, y1, x2, y2 into the caller's array, then one more group of
 * four, the drawing's extents (minimum x, minimum y, maximum x, maximum y), and returns the number
 * of groups written (segments + 1), or 0 when the file can't be read. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef struct { double *out; int n; double box[4]; } Sink;

static void dxf_segment(Sink *s, double x1, double y1, double x2, double y2)
{
    double p[4] = { x1, y1, x2, y2 };
    int i;
    for (i = 0; i < 4; i += 2) {
        if (s->n == 0 && i == 0) { s->box[0] = s->box[2] = p[0]; s->box[1] = s->box[3] = p[1]; }
        if (p[i] < s->box[0]) s->box[0] = p[i];
        if (p[i + 1] < s->box[1]) s->box[1] = p[i + 1];
        if (p[i] > s->box[2]) s->box[2] = p[i];
        if (p[i + 1] > s->box[3]) s->box[3] = p[i + 1];
    }
    if (s->out) memcpy(s->out + 4 * s->n, p, sizeof p);
    s->n++;
}

/* One group code and its value; 0 at the end of the file. */
static int dxf_pair(FILE *f, int *code, char *value)
{
    char line[512];
    size_t len;
    if (!fgets(line, sizeof line, f)) return 0;
    *code = atoi(line);
    if (!fgets(value, 512, f)) return 0;
    len = strcspn(value, "\r\n");
    while (len && value[len - 1] == ' ') len--;
    value[len] = 0;
    while (*value == ' ') memmove(value, value + 1, strlen(value));
    return 1;
}

/* Vertices of the polyline being read: the first and the last one, for its segments. */
typedef struct { int count, closed; double x0, y0, x, y, px, py; int havex; } Poly;

static void poly_vertex(Sink *s, Poly *p, double x, double y)
{
    if (p->count == 0) { p->x0 = x; p->y0 = y; }
    else dxf_segment(s, p->px, p->py, x, y);
    p->px = x; p->py = y;
    p->count++;
}

static void poly_end(Sink *s, Poly *p)
{
    if (p->closed && p->count > 2) dxf_segment(s, p->px, p->py, p->x0, p->y0);
    memset(p, 0, sizeof *p);
}

static int dxf_read(const char *name, Sink *s)
{
    char path[1024], value[512], entity[64] = "";
    int code, inEntities = 0, inPolyline = 0, i;
    double x1 = 0, y1 = 0, x2 = 0, y2 = 0;
    Poly poly;
    FILE *f;

    for (i = 0; name[i] && i < 1023; i++) path[i] = name[i] == '\\' ? '/' : name[i];
    path[i] = 0;
    f = fopen(path, "r");
    if (!f) return -1;
    memset(&poly, 0, sizeof poly);
    while (dxf_pair(f, &code, value)) {
        if (code == 0) {
            /* the entity just read ends here */
            if (inEntities) {
                if (!strcmp(entity, "LINE")) dxf_segment(s, x1, y1, x2, y2);
                if (!strcmp(entity, "VERTEX") && inPolyline && poly.havex) poly_vertex(s, &poly, poly.x, poly.y);
                if (!strcmp(entity, "LWPOLYLINE")) {
                    if (poly.havex) poly_vertex(s, &poly, poly.x, poly.y);
                    poly_end(s, &poly);
                }
            }
            if (!strcmp(value, "SEQEND") && inPolyline) { poly_end(s, &poly); inPolyline = 0; }
            if (!strcmp(value, "ENDSEC")) inEntities = 0;
            if (!strcmp(value, "EOF")) break;
            if (!strcmp(value, "POLYLINE") && inEntities) { memset(&poly, 0, sizeof poly); inPolyline = 1; }
            if (!strcmp(value, "LWPOLYLINE")) memset(&poly, 0, sizeof poly);
            poly.havex = 0;
            snprintf(entity, sizeof entity, "%s", value);
            continue;
        }
        if (code == 2 && !strcmp(entity, "SECTION")) { inEntities = !strcmp(value, "ENTITIES"); continue; }
        if (!inEntities) continue;
        if (!strcmp(entity, "LINE")) {
            if (code == 10) x1 = atof(value);
            if (code == 20) y1 = atof(value);
            if (code == 11) x2 = atof(value);
            if (code == 21) y2 = atof(value);
        } else if (!strcmp(entity, "LWPOLYLINE") || !strcmp(entity, "VERTEX")) {
            /* an LWPOLYLINE lists its vertices one 10/20 pair after the other */
            if (code == 10) {
                if (poly.havex && entity[0] == 'L') poly_vertex(s, &poly, poly.x, poly.y);
                poly.x = atof(value); poly.havex = 1;
            }
            if (code == 20) poly.y = atof(value);
            if (code == 70 && entity[0] == 'L') poly.closed = atoi(value) & 1;
        } else if (!strcmp(entity, "POLYLINE") && code == 70) {
            poly.closed = atoi(value) & 1;
        }
    }
    fclose(f);
    return s->n;
}

int DXFCount(const char *TheName)
{
    Sink s = { NULL, 0, { 0, 0, 0, 0 } };
    return dxf_read(TheName, &s) < 0 ? 0 : s.n;
}

int DXFLoad(const char *TheName, double *lineArray)
{
    Sink s = { lineArray, 0, { 0, 0, 0, 0 } };
    if (dxf_read(TheName, &s) < 0) return 0;
    memcpy(lineArray + 4 * s.n, s.box, sizeof s.box);
    return s.n + 1;
}
