<document type="igAssemblyDocument">
  <window width="1280" height="800" />
  <occurrence name="Housing.par:1" file="Housing.par" />
  <occurrence name="Shaft.par:1" file="Shaft.par" />
  <occurrence name="Cover.psm:1" file="Cover.psm" />
  <timeline frame="1" />
  <timeline frame="2" />
  <timeline frame="3" />
  <timeline frame="4" />
  <timeline frame="5" />
  <timeline frame="6" />
  <timeline frame="7" />
  <timeline frame="8" />
  <timeline frame="9" />
  <timeline frame="10" />
  <timeline frame="11" />
  <timeline frame="12" />
  <drag occurrence="Cover.psm:1" />
  <drag occurrence="Cover.psm:1" />
  <drag occurrence="Cover.psm:1" />
</document>
