<document type="igAssemblyDocument">
  <facestyle name="Brushed Steel" />
  <viewstyle name="High Quality" rendermode="2" antialiaslevel="8" silhouettes="true" />
  <viewstyle name="Rendering" rendermode="3" antialiaslevel="4" reflections="true" />
  <viewstyle name="Default" ambientred="0.4" ambientgreen="0.4" ambientblue="0.45" rendermode="2" antialiaslevel="4" dimpercentage="50" castshadows="true">
    <light red="1" green="1" blue="1" cone="0.7853982" intensity="0.5" />
  </viewstyle>
</document>
