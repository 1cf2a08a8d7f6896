<?xml version="1.0" encoding="utf-8"?>
<!-- Plain stylesheet of the global check's result (frmRezultGlobalCheck): CurResult.xml as an HTML page,
     one table row per element the check writes, with its attributes. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8"/>
  <xsl:template match="/proverka_xml">
    <html>
      <head><meta charset="utf-8"/><title>Глобальная проверка УП</title></head>
      <body>
        <h3>Глобальная проверка УП: <xsl:value-of select="Имя_План/@Название"/></h3>
        <p>Дата проверки: <xsl:value-of select="Дата_Пров/@Строка"/>&#160;<xsl:value-of select="Время_Пров/@Строка"/></p>
        <table border="1" cellspacing="0">
          <xsl:apply-templates select="*[not(self::Имя_План or self::Дата_Пров or self::Время_Пров)]"/>
        </table>
      </body>
    </html>
  </xsl:template>
  <xsl:template match="*">
    <tr>
      <td style="padding-left:{count(ancestor::*) * 12}px"><xsl:value-of select="local-name()"/></td>
      <td><xsl:for-each select="@*"><xsl:value-of select="local-name()"/>: <xsl:value-of select="."/><br/></xsl:for-each></td>
    </tr>
    <xsl:apply-templates select="*"/>
  </xsl:template>
</xsl:stylesheet>
