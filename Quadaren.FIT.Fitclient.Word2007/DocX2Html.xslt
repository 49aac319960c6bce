<?xml version="1.0" encoding="utf-8"?>
<!-- The main document part of a .docx as HTML: paragraphs, runs and tables, nothing more. -->
<xsl:stylesheet version="1.0"
    xmlns:xsl="http://www.w3.org/1999/XSL/Transform"
    xmlns:w="http://schemas.openxmlformats.org/wordprocessingml/2006/main"
    exclude-result-prefixes="w">

  <xsl:output method="html" encoding="utf-8" />

  <xsl:template match="/w:document">
    <html>
      <body>
        <xsl:apply-templates select="w:body/w:p | w:body/w:tbl" />
      </body>
    </html>
  </xsl:template>

  <xsl:template match="w:p">
    <p><xsl:apply-templates select="w:r" /></p>
  </xsl:template>

  <xsl:template match="w:r">
    <span><xsl:value-of select="w:t" /></span>
  </xsl:template>

  <xsl:template match="w:tbl">
    <table border="1">
      <xsl:for-each select="w:tr">
        <tr>
          <xsl:for-each select="w:tc">
            <td><xsl:apply-templates select="w:p" /></td>
          </xsl:for-each>
        </tr>
      </xsl:for-each>
    </table>
  </xsl:template>

</xsl:stylesheet>
