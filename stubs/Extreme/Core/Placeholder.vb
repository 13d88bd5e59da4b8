' Stand-in for the Extreme numerics library (placeholder).
