<?xml version="1.0" encoding="utf-8"?>
<!-- Style sheet the report rows of database/660_report_procedures.sql name: the shared layout of
     ReportTemplate.xsl under the title of the report's REPORTDATA row. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:import href="ReportTemplate.xsl"/>
  <xsl:template match="/">
    <xsl:call-template name="Report">
      <xsl:with-param name="title" select="/DataSet/NewDataSet/*[*[1] = 'REPORTDATA'][1]/ReportTitle1"/>
    </xsl:call-template>
  </xsl:template>
</xsl:stylesheet>
