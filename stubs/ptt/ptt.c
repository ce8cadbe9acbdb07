/* Stand-in for the maker's native ptt.dll: PDF_to_Text_VB6 writes the text of each page of a PDF, in order, to a text file, through poppler. */
#include <poppler.h>
#include <stdio.h>

void PDF_to_Text_VB6(const char *inFile, const char *outFile)
{
    GFile *file = g_file_new_for_path(inFile);
    PopplerDocument *document = poppler_document_new_from_gfile(file, NULL, NULL, NULL);
    g_object_unref(file);
    if (!document)
        return;
    FILE *out = fopen(outFile, "w");
    if (out) {
        for (int i = 0; i < poppler_document_get_n_pages(document); i++) {
            PopplerPage *page = poppler_document_get_page(document, i);
            gchar *text = poppler_page_get_text(page);
            fprintf(out, "%s\n", text);
            g_free(text);
            g_object_unref(page);
        }
        fclose(out);
    }
    g_object_unref(document);
}
