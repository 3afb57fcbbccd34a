/* Stand-in for Windows' gdi32.dll: AddFontResourceA only, for Mono on Linux.
   Copies the font file into the user's font folder that fontconfig reads.
   Returns 1 for the font added, 0 where the file can't be read or written. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>

long AddFontResourceA(const char *lpFileName)
{
	char src[4096], dir[4096], dst[8192], buf[65536];
	const char *base = getenv("XDG_DATA_HOME");
	size_t n;
	long ok = 1;
	snprintf(src, sizeof src, "%s", lpFileName);
	for (char *p = src; *p; p++)
		if (*p == '\\') *p = '/';
	if (base && *base)
		snprintf(dir, sizeof dir, "%s/fonts", base);
	else
		snprintf(dir, sizeof dir, "%s/.local/share/fonts", getenv("HOME"));
	for (char *p = dir + 1; *p; p++)
		if (*p == '/') { *p = 0; mkdir(dir, 0755); *p = '/'; }
	mkdir(dir, 0755);
	FILE *in = fopen(src, "rb");
	if (!in) return 0;
	snprintf(dst, sizeof dst, "%s/%s", dir, strrchr(src, '/') ? strrchr(src, '/') + 1 : src);
	FILE *out = fopen(dst, "wb");
	if (!out) { fclose(in); return 0; }
	while ((n = fread(buf, 1, sizeof buf, in)) > 0)
		if (fwrite(buf, 1, n, out) != n) ok = 0;
	fclose(in);
	if (fclose(out) != 0) ok = 0;
	return ok;
}
