/*
 * Stand-in for the SXF writing libraries common_lib.dll (SFC) and common_lib_AP202.dll (P21),
 * which can't be had here. Written from the calls in 003_DrmFileConv/src/SxfWrapper.vb only:
 * it writes an ISO-10303-21 file holding one record per table, assembly and feature received,
 * in the order received, and returns the codes SxfOutput stores. It is not a conformant SXF
 * library. Mono binds the DllImport entry names to these functions through
 * DrmFileConv.dll.config (<dllmap>/<dllentry>). Strings arrive as UTF-8 and are written as
 * Shift_JIS (CP932).
 */
#include <stdio.h>
#include <string.h>
#include <time.h>
#include <iconv.h>

#define STR 257

/* The records as SxfWrapper lays them out (sequential, default packing). */
typedef struct { char name[STR]; int lflag; } s_layer;
typedef struct { char name[STR]; } s_name;
typedef struct { int red, green, blue; } s_colour;
typedef struct { double width; } s_width;
typedef struct { char name[STR]; int type, orient, x, y; } s_sheet;
typedef struct { char name[STR]; int flag; } s_sfigorg;
typedef struct { int layer; char name[STR]; double x, y, angle, ratio_x, ratio_y; } s_sfigloc;
typedef struct {
   int layer, color, font; char str[STR];
   double text_x, text_y, height, width, spc, angle, slant; int b_pnt, direct;
} s_text;
typedef struct { int layer, color, type, line_width; double start_x, start_y, end_x, end_y; } s_line;
typedef struct { int layer, color, type, line_width; double center_x, center_y, radius; } s_circle;
typedef struct {
   int layer, color, type, line_width; double center_x, center_y, radius;
   int direction; double start_angle, end_angle;
} s_arc;

/* One writer per library: each has its own open file, codes and pending message. */
typedef struct {
   int p21;
   FILE *fp;
   char version[STR];
   int record;
   int layers, colours, linetypes, widths, fonts;
   char msg_type[64], msg[512];
   int msg_no;
} writer;

static writer sfc = { .p21 = 0 }, ap202 = { .p21 = 1 };

static int fail(writer *w, const char *type, int no, const char *msg)
{
   snprintf(w->msg_type, sizeof w->msg_type, "%s", type);
   snprintf(w->msg, sizeof w->msg, "%s", msg);
   w->msg_no = no;
   return -no;
}

/* A quoted STEP string: UTF-8 in, Shift_JIS out, ' doubled. */
static void put_str(FILE *fp, const char *s)
{
   char buf[STR * 2], *in = (char *)s, *out = buf;
   size_t inl = strlen(s), outl = sizeof buf - 1;
   iconv_t cd = iconv_open("CP932", "UTF-8");
   if (cd == (iconv_t)-1 || iconv(cd, &in, &inl, &out, &outl) == (size_t)-1) {
      snprintf(buf, sizeof buf, "%s", s);
      out = buf + strlen(buf);
   }
   if (cd != (iconv_t)-1) iconv_close(cd);
   *out = 0;
   fputc('\'', fp);
   for (char *p = buf; *p; p++) {
      if (*p == '\'') fputc('\'', fp);
      fputc(*p, fp);
   }
   fputc('\'', fp);
}

/* Numbers always with a '.', whatever the process locale. */
static void put_num(FILE *fp, double d)
{
   char buf[64];
   snprintf(buf, sizeof buf, "%.10g", d);
   for (char *p = buf; *p; p++) if (*p == ',') *p = '.';
   if (!strpbrk(buf, ".eEn")) strcat(buf, ".0");
   fputs(buf, fp);
}

/* Starts a record; P21 writes plain instances, SFC the feature comment form. */
static FILE *begin(writer *w, const char *name)
{
   fprintf(w->fp, w->p21 ? "#%d=%s(" : "/*SXF #%d = %s(", ++w->record, name);
   return w->fp;
}

static int end(writer *w)
{
   fputs(w->p21 ? ");\n" : ") SXF*/\n", w->fp);
   return 0;
}

static void ints(FILE *fp, const int *v, int n)
{
   for (int i = 0; i < n; i++) fprintf(fp, i ? ",%d" : "%d", v[i]);
}

static void nums(FILE *fp, const double *v, int n)
{
   for (int i = 0; i < n; i++) { fputc(',', fp); put_num(fp, v[i]); }
}

static int set_version(writer *w, const char *v)
{
   if (w->fp) return fail(w, "VERSION", 1, "file already open");
   if (strcmp(v, "") && strcmp(v, "2") && strcmp(v, "3") && strcmp(v, "3.1"))
      return fail(w, "VERSION", 2, "unknown file version");
   snprintf(w->version, sizeof w->version, "%s", v);
   return 0;
}

static int open_file(writer *w, const char *path, int rw, double tol1, double tol2, double devide,
                     int level, int mode, const char *author, const char *org, const char *trans,
                     const char *version)
{
   if (w->fp) return fail(w, "OPEN", 1, "file already open");
   if (rw != 1) return fail(w, "OPEN", 3, "only writing is supported");
   w->fp = fopen(path, "w");
   if (!w->fp) return fail(w, "OPEN", 4, "cannot create the file");
   w->record = w->layers = w->linetypes = w->widths = w->fonts = 0;
   w->colours = 16; /* the 16 predefined colours come first */
   char stamp[32];
   time_t t = time(NULL);
   strftime(stamp, sizeof stamp, "%Y-%m-%dT%H:%M:%S", localtime(&t));
   FILE *fp = w->fp;
   fprintf(fp, "ISO-10303-21;\nHEADER;\nFILE_DESCRIPTION(('SXF %s','level %d','%s'),'2;1');\n",
           w->version[0] ? w->version : "2", level, mode == 2 ? "AP202 mode" : "feature comment mode");
   fputs("FILE_NAME(", fp); put_str(fp, path);
   fprintf(fp, ",'%s',(", stamp); put_str(fp, author);
   fputs("),(", fp); put_str(fp, org);
   fputs("),", fp); put_str(fp, version);
   fputc(',', fp); put_str(fp, trans);
   fputs(",'');\n", fp);
   fputs("FILE_SCHEMA(('ASSOCIATIVE_DRAUGHTING'));\nENDSEC;\nDATA;\n", fp);
   fputs("/* tolerances", fp); nums(fp, (double[]){ tol1, tol2, devide }, 3); fputs(" */\n", fp);
   return 0;
}

static int close_file(writer *w)
{
   if (!w->fp) return fail(w, "CLOSE", 5, "no file open");
   fputs("ENDSEC;\nEND-ISO-10303-21;\n", w->fp);
   int r = fclose(w->fp);
   w->fp = NULL;
   w->version[0] = 0;
   return r ? fail(w, "CLOSE", 6, "cannot write the file") : 0;
}

static int write_table(writer *w, int type, void *p)
{
   if (!w->fp) return fail(w, "TABLE", 5, "no file open");
   FILE *fp;
   switch (type) {
   case 1: {
      s_layer *l = p;
      fp = begin(w, "layer_feature"); put_str(fp, l->name); fprintf(fp, ",%d", l->lflag); end(w);
      return ++w->layers;
   }
   case 3: {
      s_colour *c = p;
      fp = begin(w, "userdefined_colour_feature"); ints(fp, &c->red, 3); end(w);
      return ++w->colours;
   }
   case 4:
      fp = begin(w, "predefined_linetype_feature"); put_str(fp, ((s_name *)p)->name); end(w);
      return ++w->linetypes;
   case 6:
      fp = begin(w, "line_width_feature"); put_num(fp, ((s_width *)p)->width); end(w);
      return ++w->widths;
   case 7:
      fp = begin(w, "text_font_feature"); put_str(fp, ((s_name *)p)->name); end(w);
      return ++w->fonts;
   }
   return fail(w, "TABLE", 7, "table type not supported");
}

static int write_assembly(writer *w, int type, void *p)
{
   if (!w->fp) return fail(w, "ASSEMBLY", 5, "no file open");
   FILE *fp;
   if (type == 1) {
      s_sheet *s = p;
      fp = begin(w, "sheet_feature"); put_str(fp, s->name);
      fputc(',', fp); ints(fp, &s->type, 4);
      return end(w);
   }
   if (type == 2) {
      s_sfigorg *s = p;
      fp = begin(w, "sfig_org_feature"); put_str(fp, s->name); fprintf(fp, ",%d", s->flag);
      return end(w);
   }
   return fail(w, "ASSEMBLY", 7, "assembly type not supported");
}

static int write_feature(writer *w, const char *type, void *p)
{
   if (!w->fp) return fail(w, type, 5, "no file open");
   FILE *fp;
   if (!strcmp(type, "LINE")) {
      s_line *l = p;
      fp = begin(w, "line_feature"); ints(fp, &l->layer, 4); nums(fp, &l->start_x, 4);
   } else if (!strcmp(type, "CIRCLE")) {
      s_circle *c = p;
      fp = begin(w, "circle_feature"); ints(fp, &c->layer, 4); nums(fp, &c->center_x, 3);
   } else if (!strcmp(type, "ARC")) {
      s_arc *a = p;
      fp = begin(w, "arc_feature"); ints(fp, &a->layer, 4); nums(fp, &a->center_x, 3);
      fprintf(fp, ",%d", a->direction); nums(fp, &a->start_angle, 2);
   } else if (!strcmp(type, "TEXT")) {
      s_text *t = p;
      fp = begin(w, "text_feature"); ints(fp, &t->layer, 3); fputc(',', fp); put_str(fp, t->str);
      nums(fp, &t->text_x, 7); fprintf(fp, ",%d,%d", t->b_pnt, t->direct);
   } else if (!strcmp(type, "SFIG_LOCATE")) {
      s_sfigloc *s = p;
      fp = begin(w, "sfig_locate_feature"); fprintf(fp, "%d,", s->layer); put_str(fp, s->name);
      nums(fp, &s->x, 5);
   } else {
      return fail(w, type, 7, "feature type not supported");
   }
   return end(w);
}

static int pop_msg(writer *w, char **type, int *no, char **msg)
{
   *type = w->msg_type;
   *no = w->msg_no;
   *msg = w->msg;
   return 0;
}

/* The entry points, one set per library. */
#define ENTRIES(W, SUF, FSUF)                                                                   \
   int SXFset_file_version_##SUF(char *v) { return set_version(&W, v); }                          \
   int SXFopen_##SUF(char *f, int rw, double t1, double t2, double d, int level, int mode,        \
                     char *a, char *o, char *tn, char *v)                                         \
   { return open_file(&W, f, rw, t1, t2, d, level, mode, a, o, tn, v); }                          \
   int SXFclose_##SUF(void) { return close_file(&W); }                                            \
   int SXFwrite_next_feature##FSUF(char *t, void *p) { return write_feature(&W, t, p); }          \
   int SXFwrite_assembly_name##FSUF(int t, void *p) { return write_assembly(&W, t, p); }          \
   int SXFwrite_table##FSUF(int t, void *p) { return write_table(&W, t, p); }                     \
   int SXFPopMsg##FSUF(char **t, int *n, char **m) { return pop_msg(&W, t, n, m); }

ENTRIES(sfc, part21, )
ENTRIES(ap202, AP202, _AP202)
