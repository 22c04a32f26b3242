<?xml version="1.0" encoding="utf-8"?>
<!-- Details page of a game: the XML written by Game.ToHTMLFile turned into plain HTML. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8" indent="yes"/>
  <xsl:template match="/Game">
    <html>
      <head>
        <meta charset="utf-8"/>
        <title><xsl:value-of select="Name"/></title>
      </head>
      <body style="background-color:{BackgroundColor};font-family:sans-serif;font-size:10pt">
        <img src="{PicturePath}" style="float:left;width:120px;margin-right:10px" alt=""/>
        <h2><xsl:value-of select="Name"/></h2>
        <p>
          <span style="background-color:{PlatformColor};color:{PlatformTextColor};padding:1px 4px"><xsl:value-of select="PlatformName"/></span>
          <xsl:text> </xsl:text>
          <span style="background-color:{Status/BackColor};color:{Status/ForeColor};padding:1px 4px"><xsl:value-of select="Status/Name"/></span>
          <xsl:for-each select="Tags/Tag">
            <xsl:text> </xsl:text>
            <span style="background-color:{BackColor};color:{ForeColor};padding:1px 4px"><xsl:value-of select="Name"/></span>
          </xsl:for-each>
        </p>
        <table style="clear:both">
          <tr><td>Status</td><td><xsl:value-of select="CollectionState"/></td></tr>
          <tr><td>Release date</td><td><xsl:value-of select="ReleaseDate"/></td></tr>
          <tr><td>Purchase date</td><td><xsl:value-of select="PurchaseDate"/></td></tr>
          <tr><td>Price</td><td><xsl:value-of select="PurchasePrice"/></td></tr>
          <tr><td>Store</td><td><xsl:value-of select="StoreName"/></td></tr>
          <tr><td>Developer</td><td><xsl:value-of select="DeveloperName"/></td></tr>
          <tr><td>Publisher</td><td><xsl:value-of select="PublisherName"/></td></tr>
          <tr><td>Genre</td><td><xsl:value-of select="Genre"/></td></tr>
          <tr><td>Format</td><td><xsl:value-of select="Format"/></td></tr>
          <tr><td>Time played</td><td><xsl:value-of select="TimePlayed"/></td></tr>
          <tr><td>Rating</td><td><xsl:value-of select="Rating"/>/10</td></tr>
        </table>
        <p><xsl:value-of select="Description" disable-output-escaping="yes"/></p>
        <xsl:if test="DLCs/DLC">
          <h3>DLC</h3>
          <ul><xsl:for-each select="DLCs/DLC"><li><xsl:value-of select="Name"/> (<xsl:value-of select="CollectionState"/>)</li></xsl:for-each></ul>
        </xsl:if>
        <xsl:if test="string(Comments) != ''">
          <h3>Comments</h3>
          <p><xsl:value-of select="Comments" disable-output-escaping="yes"/></p>
        </xsl:if>
        <p><xsl:for-each select="Links/Link"><a href="{URL}"><xsl:value-of select="Name"/></a><xsl:text> </xsl:text></xsl:for-each></p>
      </body>
    </html>
  </xsl:template>
</xsl:stylesheet>
