<?xml version="1.0" encoding="utf-8"?>
<!-- The printed report (FormToXml's XML) with the grids alone: the tier, then each page of the
     program with its grids. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8"/>

  <xsl:template match="/report">
    <html>
      <head>
        <title><xsl:value-of select="tier"/></title>
        <link rel="stylesheet" type="text/css" href="report.css"/>
      </head>
      <body>
        <h1><xsl:value-of select="tier"/></h1>
        <xsl:apply-templates select="form"/>
      </body>
    </html>
  </xsl:template>

  <xsl:template match="form">
    <h2><xsl:value-of select="label"/></h2>
    <xsl:apply-templates select=".//grid"/>
  </xsl:template>

  <xsl:template match="grid">
    <table class="grid">
      <tr>
        <xsl:for-each select="columns/column">
          <th><xsl:value-of select="."/></th>
        </xsl:for-each>
      </tr>
      <xsl:for-each select="rows/row">
        <tr>
          <xsl:for-each select="cell">
            <td><xsl:value-of select="."/></td>
          </xsl:for-each>
        </tr>
      </xsl:for-each>
    </table>
  </xsl:template>
</xsl:stylesheet>
