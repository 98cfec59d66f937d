<?xml version="1.0"?>
<!-- Report listing (report.xml, written by WELLANO_Report) as a page linking each delivery report. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:template match="/reports">
    <html>
      <head><title>Delivery Reports</title></head>
      <body>
        <table border="1">
          <tr><th>Campaign</th><th>Date</th><th>Report</th></tr>
          <xsl:for-each select="report">
            <tr>
              <td><xsl:value-of select="campaign"/></td>
              <td><xsl:value-of select="date"/></td>
              <td><a href="{link}">report.html</a></td>
            </tr>
          </xsl:for-each>
        </table>
      </body>
    </html>
  </xsl:template>
</xsl:stylesheet>
