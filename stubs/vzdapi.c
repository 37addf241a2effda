/*
 * Stand-in for the world client's native interface, vzdapi.dll. It is not the world client:
 * the world's chat is a plain text file, so Riddle Me This can run and be played without it.
 *
 * The chat file is the path in VZDAPI_CHAT, else chat.txt in the current folder. The client
 * counts as running while that file exists. What the host says is appended as
 * "<avatar>: <text>" (the avatar from VZDAPI_AVATAR, else Host), an ESP the host sends as
 * "ESP to <avatar>: <text>". Players append their own lines, such as "ESP from Billy: $".
 *
 * Built with: gcc -shared -fPIC -o libvzdapi.so vzdapi.c (Mono finds it next to the exe).
 */
#include <stdio.h>
#include <stdlib.h>

static const char *chat_path(void)
{
    const char *path = getenv("VZDAPI_CHAT");
    return (path != NULL && *path != '\0') ? path : "chat.txt";
}

static int append_line(const char *prefix, const char *name, const char *txt)
{
    FILE *chat = fopen(chat_path(), "a");
    if (chat == NULL)
        return 0;
    fprintf(chat, "%s%s: %s\n", prefix, name, txt != NULL ? txt : "");
    fclose(chat);
    return 1;
}

int DapiIsVZThere(void)
{
    FILE *chat = fopen(chat_path(), "r");
    if (chat == NULL)
        return 0;
    fclose(chat);
    return 1;
}

int DapiStart(const char *app_name)
{
    (void)app_name;
    return DapiIsVZThere();
}

int DapiStop(void)
{
    return 0;
}

int DapiSpeak(const char *txt, int timeout)
{
    const char *avatar = getenv("VZDAPI_AVATAR");
    (void)timeout;
    return append_line("", (avatar != NULL && *avatar != '\0') ? avatar : "Host", txt);
}

int DapiESP(const char *avatar, const char *txt, int timeout)
{
    (void)timeout;
    return append_line("ESP to ", avatar, txt);
}

/* The chat text: the last length-1 characters of the file, in a new string that Mono frees. */
char *DapiGetText(char *buffer, int length, int timeout)
{
    FILE *chat = fopen(chat_path(), "rb");
    long size = 0, keep = length > 0 ? length - 1 : 0;
    size_t got = 0;
    char *text;
    (void)buffer;
    (void)timeout;
    if (chat != NULL && fseek(chat, 0, SEEK_END) == 0 && (size = ftell(chat)) > 0) {
        if (keep > size)
            keep = size;
        fseek(chat, size - keep, SEEK_SET);
    } else {
        keep = 0;
    }
    text = malloc((size_t)keep + 1);
    if (text == NULL) {
        if (chat != NULL)
            fclose(chat);
        return NULL;
    }
    if (chat != NULL) {
        got = fread(text, 1, (size_t)keep, chat);
        fclose(chat);
    }
    text[got] = '\0';
    return text;
}
