<?xml version="1.0" encoding="utf-8"?>
<!-- Style sheet of report FORM-742: the shared layout of ReportTemplate.xsl. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:import href="ReportTemplate.xsl"/>
  <xsl:template match="/">
    <xsl:call-template name="Report">
      <xsl:with-param name="title">Material Balance Report (Form 742)</xsl:with-param>
    </xsl:call-template>
  </xsl:template>
</xsl:stylesheet>
