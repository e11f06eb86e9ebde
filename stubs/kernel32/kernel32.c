/*
 * Stand-in for KERNEL32.DLL's GetPrivateProfileString, which Mono on Linux lacks.
 * Drm2DView (001_Drm2DView/src/GlobalModule.vb) declares it `Declare Auto ... Lib "KERNEL32.DLL"`;
 * under Mono on Linux Auto marshals the strings as UTF-8 (char *) and binds the plain name.
 * Drm2DView.exe.config maps KERNEL32.DLL to this libkernel32.so with a <dllmap>.
 *
 * It reads the INI file: finds [section] and key= (both without regard to case, blanks around
 * them ignored, ';' lines are comments), copies the value, or the default when there is none,
 * into buf, cut to size - 1 characters, and returns the count copied. A pair of quotes around
 * the value is dropped. Backslashes in the file name are read as '/'.
 */
#include <ctype.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>

static char *trim(char *s)
{
   char *e;
   while (isspace((unsigned char)*s)) s++;
   e = s + strlen(s);
   while (e > s && isspace((unsigned char)e[-1])) e--;
   *e = '\0';
   return s;
}

static int copy_out(const char *v, char *buf, int size)
{
   int n = (int)strlen(v);
   if (size <= 0) return 0;
   if (n > size - 1) n = size - 1;
   memcpy(buf, v, n);
   buf[n] = '\0';
   return n;
}

int GetPrivateProfileString(const char *section, const char *key, const char *def,
                            char *buf, int size, const char *file)
{
   char path[4096], line[4096], dflt[4096];
   char *p, *eq, *v;
   size_t n;
   int in_section = 0;
   FILE *fp;

   snprintf(dflt, sizeof dflt, "%s", def ? def : "");
   snprintf(path, sizeof path, "%s", file ? file : "");
   for (p = path; *p; p++)
      if (*p == '\\') *p = '/';

   fp = (section && key) ? fopen(path, "r") : NULL;
   if (fp == NULL)
      return copy_out(trim(dflt), buf, size);

   while (fgets(line, sizeof line, fp)) {
      p = trim(line);
      if (*p == '[') {
         char *end = strchr(p, ']');
         if (end) *end = '\0';
         in_section = strcasecmp(trim(p + 1), section) == 0;
         continue;
      }
      if (!in_section || *p == ';' || (eq = strchr(p, '=')) == NULL)
         continue;
      *eq = '\0';
      if (strcasecmp(trim(p), key) != 0)
         continue;
      v = trim(eq + 1);
      n = strlen(v);
      if (n >= 2 && (v[0] == '"' || v[0] == '\'') && v[n - 1] == v[0]) {
         v[n - 1] = '\0';
         v++;
      }
      fclose(fp);
      return copy_out(v, buf, size);
   }
   fclose(fp);
   return copy_out(trim(dflt), buf, size);
}
