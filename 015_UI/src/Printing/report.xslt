<?xml version="1.0" encoding="utf-8"?>
<!-- The printed report (FormToXml's XML) as a page: the tier, then each page of the program with its
     fields (label and value), its groups of fields, its records and its grids. -->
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
    <xsl:call-template name="fields"/>
  </xsl:template>

  <xsl:template match="controlGroup|record">
    <h3><xsl:value-of select="label"/></h3>
    <xsl:call-template name="fields"/>
  </xsl:template>

  <xsl:template match="records">
    <h3><xsl:value-of select="label"/></h3>
    <xsl:apply-templates select="record"/>
  </xsl:template>

  <!-- The fields of a page, group or record, then what it holds. -->
  <xsl:template name="fields">
    <xsl:if test="text|combobox|checkbox">
      <table class="fields">
        <xsl:for-each select="text|combobox|checkbox">
          <tr>
            <td class="label"><xsl:value-of select="label"/></td>
            <td class="value"><xsl:value-of select="value"/></td>
          </tr>
        </xsl:for-each>
      </table>
    </xsl:if>
    <xsl:apply-templates select="controlGroup|records|grid|tree"/>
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
    <xsl:apply-templates select="rows/row/grid"/>
  </xsl:template>

  <xsl:template match="tree">
    <ul>
      <xsl:apply-templates select="node"/>
    </ul>
  </xsl:template>

  <xsl:template match="node">
    <li>
      <xsl:if test="@selected = 'True'">[x] </xsl:if>
      <xsl:if test="@selected != 'True'">[ ] </xsl:if>
      <xsl:value-of select="label"/>
      <xsl:if test="node">
        <ul>
          <xsl:apply-templates select="node"/>
        </ul>
      </xsl:if>
    </li>
  </xsl:template>
</xsl:stylesheet>
