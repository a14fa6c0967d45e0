<?xml version="1.0" encoding="utf-8"?>
<!-- Shared layout of the generated reports (ReportGenerator/SimulatedReportGenerator copy this file
     next to every XML report). A report style sheet imports it and calls "Report" with its title.
     The generated XML is <DataSet><NewDataSet> with one element per row, named after its result
     set (Table, Table1, ...); the first column tags the row's section (REPORTDATA, PARAMETERS, ...).
     Other XML (the simulated forms) is shown as nested name/value lists. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform"
                xmlns:xs="http://www.w3.org/2001/XMLSchema" exclude-result-prefixes="xs">
  <xsl:output method="html" encoding="utf-8"/>

  <xsl:template name="Report">
    <xsl:param name="title"/>
    <xsl:variable name="info" select="/DataSet/NewDataSet/*[*[1] = 'REPORTDATA'][1]"/>
    <html>
      <head><title><xsl:value-of select="$title"/></title></head>
      <body>
        <p align="center"><b><xsl:value-of select="$info/ClassificationLevel"/></b></p>
        <h2><xsl:value-of select="$title"/></h2>
        <xsl:choose>
          <xsl:when test="/DataSet/NewDataSet">
            <xsl:for-each select="/DataSet/NewDataSet/*[not(self::xs:schema)][not(name() = name(preceding-sibling::*[1]))]">
              <xsl:call-template name="ResultSet"/>
            </xsl:for-each>
          </xsl:when>
          <xsl:otherwise>
            <xsl:apply-templates select="/*" mode="tree"/>
          </xsl:otherwise>
        </xsl:choose>
        <xsl:if test="$info/ADCName != ''">
          <p>ADC: <xsl:value-of select="$info/ADCName"/>, <xsl:value-of select="$info/ADCJobTitle"/>,
            <xsl:value-of select="$info/ADCDate"/></p>
        </xsl:if>
        <p align="center"><b><xsl:value-of select="$info/ClassificationLevel"/></b></p>
      </body>
    </html>
  </xsl:template>

  <!-- The current row and the rows of the same result set that follow it, as one table. -->
  <xsl:template name="ResultSet">
    <xsl:variable name="set" select="name()"/>
    <table border="1" cellspacing="0" cellpadding="2">
      <tr><xsl:for-each select="*"><th><xsl:value-of select="name()"/></th></xsl:for-each></tr>
      <xsl:for-each select=". | following-sibling::*[name() = $set]">
        <tr><xsl:for-each select="*"><td><xsl:value-of select="."/></td></xsl:for-each></tr>
      </xsl:for-each>
    </table>
    <br/>
  </xsl:template>

  <xsl:template match="*" mode="tree">
    <xsl:choose>
      <xsl:when test="*">
        <fieldset>
          <legend><xsl:value-of select="name()"/></legend>
          <xsl:for-each select="@*"><div><xsl:value-of select="name()"/>: <xsl:value-of select="."/></div></xsl:for-each>
          <xsl:apply-templates select="*" mode="tree"/>
        </fieldset>
      </xsl:when>
      <xsl:otherwise>
        <div><xsl:value-of select="name()"/>: <xsl:value-of select="."/></div>
      </xsl:otherwise>
    </xsl:choose>
  </xsl:template>
</xsl:stylesheet>
