<?xml version="1.0" encoding="utf-8"?>
<!-- Style sheet of report TJ-002S: the shared layout of ReportTemplate.xsl. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:import href="ReportTemplate.xsl"/>
  <xsl:template match="/">
    <xsl:call-template name="Report">
      <xsl:with-param name="title">Transactions Processed in Run</xsl:with-param>
    </xsl:call-template>
  </xsl:template>
</xsl:stylesheet>
