/* Stand-in for Windows' winmm.dll: mciSendStringW, which the editor sample's sound preview calls.
   It keeps the table of open aliases for open, play, stop and close and answers MCI's error codes
   (a missing file, an unknown alias or command); it plays no sound. Built into libwinmm.so. */
#include <stdint.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>
#include <unistd.h>

#define MCIERR_UNRECOGNIZED_COMMAND 261
#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_MISSING_PARAMETER 273
#define MCIERR_FILE_NOT_FOUND 275
#define MCIERR_OUT_OF_MEMORY 264
#define MCIERR_DUPLICATE_ALIAS 289

#define MAX_ALIASES 16
#define MAX_TEXT 1024

static char aliases[MAX_ALIASES][MAX_TEXT];

/* The alias's slot, or -1. */
static int find(const char *alias)
{
	for (int i = 0; i < MAX_ALIASES; i++)
		if (aliases[i][0] && strcasecmp(aliases[i], alias) == 0)
			return i;
	return -1;
}

/* Splits the command into words in place; a quoted word may hold spaces. */
static int split(char *s, char **words, int max)
{
	int n = 0;
	while (n < max) {
		while (*s == ' ')
			s++;
		if (!*s)
			break;
		if (*s == '"') {
			words[n++] = ++s;
			while (*s && *s != '"')
				s++;
		} else {
			words[n++] = s;
			while (*s && *s != ' ')
				s++;
		}
		if (*s)
			*s++ = 0;
	}
	return n;
}

/* The command arrives as 8-bit (UTF-8) text: that is how Mono passes the editor's Declare (a VB ByVal
   String, marshalled as VBByRefStr), whatever the W in the name. */
unsigned int mciSendStringW(const char *command, uint16_t *ret, unsigned int retLength, void *callback)
{
	char text[MAX_TEXT], *w[32];
	if (ret && retLength > 0)
		ret[0] = 0;
	if (!command)
		return MCIERR_MISSING_PARAMETER;
	snprintf(text, sizeof text, "%s", command);
	int n = split(text, w, 32);
	if (n < 2)
		return n == 0 ? MCIERR_UNRECOGNIZED_COMMAND : MCIERR_MISSING_PARAMETER;
	if (strcasecmp(w[0], "open") == 0) {
		const char *alias = w[1];
		for (int i = 2; i + 1 < n; i++)
			if (strcasecmp(w[i], "alias") == 0)
				alias = w[i + 1];
		if (access(w[1], R_OK) != 0)
			return MCIERR_FILE_NOT_FOUND;
		if (find(alias) >= 0)
			return MCIERR_DUPLICATE_ALIAS;
		int free;
		for (free = 0; free < MAX_ALIASES && aliases[free][0]; free++)
			;
		if (free == MAX_ALIASES)
			return MCIERR_OUT_OF_MEMORY;
		snprintf(aliases[free], MAX_TEXT, "%s", alias);
		return 0;
	}
	int slot = find(w[1]);
	if (strcasecmp(w[0], "play") != 0 && strcasecmp(w[0], "stop") != 0 && strcasecmp(w[0], "close") != 0)
		return MCIERR_UNRECOGNIZED_COMMAND;
	if (slot < 0)
		return MCIERR_INVALID_DEVICE_NAME;
	if (strcasecmp(w[0], "close") == 0)
		aliases[slot][0] = 0;
	return 0;
}
