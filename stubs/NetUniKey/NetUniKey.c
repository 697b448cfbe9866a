/*
 * Stand-in du pilote natif NetUniKey : il tient lieu de la clé USB UniKey, absente ici.
 * La clé branchée est un fichier texte que nomme la variable d'environnement UNIKEY_FILE
 * (pas de variable ou pas de fichier : aucune clé branchée). Il est relu à chaque appel et
 * réécrit après chaque appel qui change la clé. Format, une valeur par ligne :
 *   type=0x67                      (0x65 time, 0x66 réseau, 0x67 monoposte)
 *   id=11223344                    (identifiant matériel)
 *   passwords=0x4D2 0x4D2 0x4D2 0x4D2
 *   secret=0x1F2E3D4C              (secret propre à la clé, pour UniKey_Seed)
 *   tag=0                          (update tag)
 *   module=N valeur decrease       (une ligne par module non nul, N de 0 à 63)
 *   memory=hex                     (mémoire depuis l'adresse 0, octets nuls de fin omis)
 * Le secret du fabricant qui dérive les nouveaux mots de passe est remplacé par le fichier
 * mots_de_passe.txt placé à côté de cette bibliothèque : "graine mdp1 mdp2 mdp3 mdp4".
 * Seules les fonctions qu'appelle cls_Unikey sont là ; chaque argument arrive par pointeur.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define SUCCESS 0
#define ERROR_UNIKEY_NOT_FOUND 0xC8
#define ERROR_UNIKEY_INVALID_PASSWORD 0xC9
#define ERROR_INVALID_ADDR_OR_SIZE 0xCC
#define ERROR_UNIKEY_NEED_OPEN 0xD4
#define ERROR_UNIKEY_NEED_FIND 0xD7
#define ERROR_UNIKEY_MODULE 0xD8
#define ERROR_UNIKEY_VERIFY_ADV_PASSWORD 0xDF
#define ERROR_UNIKEY_GENERATE_NEW_PASSWORD 0xE1

#define NB_MODULES 64
#define TAILLE_MEMOIRE 1024
#define POIGNEE 1

typedef struct {
    uint32_t type, id, secret, tag;
    uint16_t mdp[4];
    uint16_t valeur[NB_MODULES], decrease[NB_MODULES];
    uint8_t memoire[TAILLE_MEMOIRE];
} Cle;

/* Session ouverte : 0 aucune, 1 utilisateur, 2 vendeur ; valable pour la clé id_session */
static int g_trouvee, g_niveau;
static uint32_t g_id_session;

static int lire_cle(Cle *c)
{
    const char *chemin = getenv("UNIKEY_FILE");
    FILE *f = chemin ? fopen(chemin, "r") : NULL;
    char ligne[4 * TAILLE_MEMOIRE];
    if (!f) return 0;
    memset(c, 0, sizeof *c);
    while (fgets(ligne, sizeof ligne, f)) {
        char *v = strchr(ligne, '=');
        if (!v) continue;
        *v++ = 0;
        if (!strcmp(ligne, "type")) c->type = strtoul(v, NULL, 0);
        else if (!strcmp(ligne, "id")) c->id = strtoul(v, NULL, 0);
        else if (!strcmp(ligne, "secret")) c->secret = strtoul(v, NULL, 0);
        else if (!strcmp(ligne, "tag")) c->tag = strtoul(v, NULL, 0);
        else if (!strcmp(ligne, "passwords")) {
            char *p = v;
            for (int i = 0; i < 4; i++) c->mdp[i] = (uint16_t)strtoul(p, &p, 0);
        } else if (!strcmp(ligne, "module")) {
            unsigned n, val, dec;
            if (sscanf(v, "%u %u %u", &n, &val, &dec) == 3 && n < NB_MODULES) {
                c->valeur[n] = (uint16_t)val;
                c->decrease[n] = (uint16_t)dec;
            }
        } else if (!strcmp(ligne, "memory")) {
            unsigned octet;
            for (int i = 0; i < TAILLE_MEMOIRE && sscanf(v + 2 * i, "%2x", &octet) == 1; i++)
                c->memoire[i] = (uint8_t)octet;
        }
    }
    fclose(f);
    if (c->id != g_id_session) g_niveau = 0;
    return 1;
}

static void ecrire_cle(const Cle *c)
{
    FILE *f = fopen(getenv("UNIKEY_FILE"), "w");
    int fin = TAILLE_MEMOIRE;
    if (!f) return;
    fprintf(f, "type=0x%X\nid=%u\npasswords=0x%X 0x%X 0x%X 0x%X\nsecret=0x%X\ntag=%u\n", c->type, c->id,
            c->mdp[0], c->mdp[1], c->mdp[2], c->mdp[3], c->secret, c->tag);
    for (int n = 0; n < NB_MODULES; n++)
        if (c->valeur[n] || c->decrease[n]) fprintf(f, "module=%d %u %u\n", n, c->valeur[n], c->decrease[n]);
    while (fin > 0 && !c->memoire[fin - 1]) fin--;
    fputs("memory=", f);
    for (int i = 0; i < fin; i++) fprintf(f, "%02X", c->memoire[i]);
    fputs("\n", f);
    fclose(f);
}

/* Clé présente et trouvée, session au niveau demandé : 0 si tout va bien, sinon le code d'erreur */
static uint32_t ouvrir(const uint16_t *h, Cle *c, int niveau)
{
    if (!lire_cle(c)) return ERROR_UNIKEY_NOT_FOUND;
    if (!g_trouvee || *h != POIGNEE) return ERROR_UNIKEY_NEED_FIND;
    if (g_niveau < niveau) return g_niveau ? ERROR_UNIKEY_VERIFY_ADV_PASSWORD : ERROR_UNIKEY_NEED_OPEN;
    return SUCCESS;
}

/* Comme ouvrir, pour un module qui doit exister sur la clé */
static uint32_t ouvrir_module(const uint16_t *h, Cle *c, int niveau, uint16_t module)
{
    uint32_t r = ouvrir(h, c, niveau);
    return r ? r : module >= NB_MODULES ? ERROR_UNIKEY_MODULE : SUCCESS;
}

/* Comme ouvrir, pour une zone qui doit tenir dans la mémoire de la clé */
static uint32_t ouvrir_memoire(const uint16_t *h, Cle *c, int niveau, uint16_t debut, uint16_t longueur)
{
    uint32_t r = ouvrir(h, c, niveau);
    return r ? r : (uint32_t)debut + longueur > TAILLE_MEMOIRE ? ERROR_INVALID_ADDR_OR_SIZE : SUCCESS;
}

uint32_t UniKey_Find(uint16_t *h, uint32_t *p1, uint32_t *p2)
{
    Cle c;
    if (!lire_cle(&c)) return ERROR_UNIKEY_NOT_FOUND;
    g_trouvee = 1;
    g_niveau = 0;
    *h = POIGNEE;
    *p1 = c.id;
    *p2 = 0;
    return SUCCESS;
}

uint32_t UniKey_Get_Type(uint16_t *h, uint32_t *type)
{
    Cle c;
    uint32_t r = ouvrir(h, &c, 0);
    if (!r) *type = c.type;
    return r;
}

static uint32_t logon(const uint16_t *h, const uint16_t *mdp[], int nb)
{
    Cle c;
    uint32_t r = ouvrir(h, &c, 0);
    if (r) return r;
    g_niveau = 0;
    for (int i = 0; i < nb; i++)
        if (*mdp[i] != c.mdp[i]) return i < 2 ? ERROR_UNIKEY_INVALID_PASSWORD : ERROR_UNIKEY_VERIFY_ADV_PASSWORD;
    g_niveau = nb == 4 ? 2 : 1;
    g_id_session = c.id;
    return SUCCESS;
}

uint32_t UniKey_User_Logon(uint16_t *h, uint16_t *p1, uint16_t *p2)
{
    const uint16_t *mdp[] = {p1, p2};
    return logon(h, mdp, 2);
}

uint32_t UniKey_Vender_Logon(uint16_t *h, uint16_t *p1, uint16_t *p2, uint16_t *p3, uint16_t *p4)
{
    const uint16_t *mdp[] = {p1, p2, p3, p4};
    return logon(h, mdp, 4);
}

uint32_t UniKey_Read_UpdateTag(uint16_t *h, uint32_t *tag)
{
    Cle c;
    uint32_t r = ouvrir(h, &c, 1);
    if (!r) *tag = c.tag;
    return r;
}

uint32_t UniKey_Write_UpdateTag(uint16_t *h, uint32_t *tag)
{
    Cle c;
    uint32_t r = ouvrir(h, &c, 2);
    if (r) return r;
    c.tag = *tag;
    ecrire_cle(&c);
    return SUCCESS;
}

uint32_t UniKey_Check_Module(uint16_t *h, uint16_t *module, uint16_t *value, uint16_t *decrease)
{
    Cle c;
    uint32_t r = ouvrir_module(h, &c, 1, *module);
    if (r) return r;
    *value = c.valeur[*module] != 0;
    *decrease = c.decrease[*module];
    return SUCCESS;
}

uint32_t UniKey_Get_Module(uint16_t *h, uint16_t *module, uint16_t *value)
{
    Cle c;
    uint32_t r = ouvrir_module(h, &c, 1, *module);
    if (r) return r;
    *value = c.valeur[*module];
    return SUCCESS;
}

uint32_t UniKey_Set_Module(uint16_t *h, uint16_t *module, uint16_t *value, uint16_t *decrease)
{
    Cle c;
    uint32_t r = ouvrir_module(h, &c, 2, *module);
    if (r) return r;
    c.valeur[*module] = *value;
    c.decrease[*module] = *decrease;
    ecrire_cle(&c);
    return SUCCESS;
}

uint32_t UniKey_Read_Memory(uint16_t *h, uint16_t *start, uint16_t *length, uint8_t *buffer)
{
    Cle c;
    uint32_t r = ouvrir_memoire(h, &c, 1, *start, *length);
    if (r) return r;
    memcpy(buffer, c.memoire + *start, *length);
    return SUCCESS;
}

uint32_t UniKey_Write_Memory(uint16_t *h, uint16_t *start, uint16_t *length, uint8_t *buffer)
{
    Cle c;
    uint32_t r = ouvrir_memoire(h, &c, 2, *start, *length);
    if (r) return r;
    memcpy(c.memoire + *start, buffer, *length);
    ecrire_cle(&c);
    return SUCCESS;
}

/* Quatre valeurs tirées de la graine et du secret de la clé : deux clés donnent des valeurs différentes */
uint32_t UniKey_Seed(uint16_t *h, uint32_t *seed, uint16_t *r1, uint16_t *r2, uint16_t *r3, uint16_t *r4)
{
    Cle c;
    uint16_t *res[] = {r1, r2, r3, r4};
    uint32_t r = ouvrir(h, &c, 1), x;
    if (r) return r;
    x = *seed ^ c.secret;
    for (int i = 0; i < 4; i++) {
        x = x * 1103515245u + 12345u + c.secret;
        x ^= x >> 13;
        *res[i] = (uint16_t)(x >> 8);
    }
    return SUCCESS;
}

uint32_t UniKey_Generate_New_Password(uint16_t *h, uint32_t *seed, uint16_t *p1, uint16_t *p2, uint16_t *p3, uint16_t *p4)
{
    Cle c;
    Dl_info info;
    char chemin[4096], *fin;
    unsigned graine, m[4];
    int trouve = 0;
    FILE *f;
    uint32_t r = ouvrir(h, &c, 2);
    if (r) return r;
    /* mots_de_passe.txt, dans le dossier de cette bibliothèque */
    if (!dladdr((void *)UniKey_Generate_New_Password, &info)) return ERROR_UNIKEY_GENERATE_NEW_PASSWORD;
    snprintf(chemin, sizeof chemin - 32, "%s", info.dli_fname);
    fin = strrchr(chemin, '/');
    strcpy(fin ? fin + 1 : chemin, "mots_de_passe.txt");
    if (!(f = fopen(chemin, "r"))) return ERROR_UNIKEY_GENERATE_NEW_PASSWORD;
    while (!trouve && fscanf(f, "%x %x %x %x %x", &graine, &m[0], &m[1], &m[2], &m[3]) == 5)
        trouve = graine == *seed;
    fclose(f);
    if (!trouve) return ERROR_UNIKEY_GENERATE_NEW_PASSWORD;
    for (int i = 0; i < 4; i++) c.mdp[i] = (uint16_t)m[i];
    *p1 = c.mdp[0]; *p2 = c.mdp[1]; *p3 = c.mdp[2]; *p4 = c.mdp[3];
    ecrire_cle(&c);
    return SUCCESS;
}
