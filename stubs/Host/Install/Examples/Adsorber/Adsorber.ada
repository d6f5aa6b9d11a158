// Gas adsorber demonstration input
BLOCKS
  B1 as gas_bed;
STREAMS
  S1 as gas_Material_Connection;
